' Reads product, code and revision data from several Access databases through OLE DB. It turns
' that data into list entries, prices, names, flags and picture paths for the planning screens.
' Most product lookups follow one pattern: match the input against both Hinban and MainPN, read
' the first row, and fall back to "" or 0 (sometimes 9) when nothing matches. The price functions
' read the module-level revision fields that SetReadRevision fills, so prices follow the revision
' chosen by its most recent call. Many routines share the global command/reader pairs
' gcmdMst/gdbRDMst and gcmdMstHinAuto/gdbRDMstHinAuto, so each one closes its reader before the
' next query runs on the same pair.
Imports System.Net
Imports EFanplanSub03.basFanPlanning
Imports EFanplanSub03.basCommon
Imports EFanplanSub03.basConst
Imports EFanplanSub03.basHikiate
Imports EFanplanSub03.basFigure
Imports EFanplanSub03.basPrint
Imports EFanplanSub03.basKikiFlg_N


Module basSetData

    ''' <summary>
    ''' Date of the master's current revision (gintRevision_id), read from tbl_Price_Revision_Date
    ''' in SetReadRevision; unchanged from an earlier call when no row exists.
    ''' </summary>
    Public gdtRevision_Date As Date
    ''' <summary>
    ''' Date of the revision actually applied (gintRevision_id_R); price selection compares TDate1
    ''' to TDate3 against it. If that revision has no date row, the value from an earlier call
    ''' remains.
    ''' </summary>
    Public gdtRevision_Date_R As Date
    ''' <summary>
    ''' Filled from Revision_flg of the plan group's tblHinGroupName_ACHRate row; only the value 0
    ''' enables the older-revision comparison path in SetReadRevision.
    ''' </summary>
    Public gintRevision_flg As Short = 0            '0:価格改定リビジョン管理無し
    Public gintRevision_Ini As Short = 0            '価格改定初期値
    Public gintRevision_id As Short = 0             '...id（イニシャル）
    ''' <summary>
    ''' 1 when the saved estimate row has Revision_Ini 1, and also 1 when tblMituSitei is empty;
    ''' otherwise 0.
    ''' </summary>
    Public gintRevision_Ini_D As Short = 0          '資材データの価格改定の初期値（単価取得用）
    Public gintRevision_id_D As Short = 0           '...id
    ''' <summary>
    ''' PlanGroupNo stored in tblMituSitei; 0 when that table is empty.
    ''' </summary>
    Public gintRevision_GroupNo As Short = 0
    ''' <summary>
    ''' Starts as the saved value, is forced to 0 for a new estimate, and takes the master's initial
    ''' flag when no revision id is saved; GetTankaEffectiveFromMstRow and GetTanka_Kigou branch on
    ''' it.
    ''' </summary>
    Public gintRevision_Ini_R As Short = 0          '価格改定初期値（取得後のイニシャル）：レビジョン確認
    Public gintRevision_id_R As Short = 0           '... id 
    ''' <summary>
    ''' Set to 1 only when Revision_flg is 0, the saved revision id is older than the master's and
    ''' the saved Ini flag is 0; it switches the price date tests from &gt; to &gt;=.
    ''' </summary>
    Public gintRevision_HikakuFlg As Short = 0      '0:単価比較しない 1：単価比較する 発効日を含む
    Public gintRevision_CommentSW As Short = 0      '価格反映日付よりも後の場合は、比較グレーコメントなし
    ''' <summary>
    ''' GetTanka sets this to 1 when its row resolves to no price. GetTankaMaxForHinban sets it when
    ''' there is no row or no row gives a positive price. Both reset it to 0 first.
    ''' </summary>
    Public gintTanka3_NG As Short = 0               '新単価(Tanka3)のMstHin0New.TDate3が未入力時、旧単価を適用でなく0とする
    Public gintEneSheet06 As Short = 0

    ''' <summary>
    ''' Fills a ListBox with the strField column of every CodeIndex row whose Code1 equals strSyu,
    ''' in RecNo order. Items are appended to what the list already holds. In mode intEcoMode 0,
    ''' rows with MESC 1 are left out, and so is one named fan option for any code list whose name
    ''' starts with KikiFlg.
    ''' </summary>
    Public Sub SetCode(ByRef strSyu As String, ByRef strField As String, ByRef objTarget As ListBox)

        Call OpenMstDB()

        ' Single quotes in the code are doubled so the value stays one SQL string literal.
        gcmdMst.CommandText = "select * from CodeIndex WHERE Code1='" & Replace(strSyu, "'", "''") & "' ORDER BY RecNo"
        gdbRDMst = gcmdMst.ExecuteReader
        Do Until gdbRDMst.Read = False
            If gIni.intEcoMode = 0 Then
                If AnsiLeftB(strSyu, 7) = ("KikiFlg") AndAlso Trim(gdbRDMst("Name").ToString) = ("Q-hiﾌｧﾝ A(ｱﾚﾙﾊﾞｽﾀｰ)") Then
                    '標準タイプのスパイラルファンのときはアレルバスター仕様不可とする
                    GoTo L99
                End If
                ' A filtered row jumps to L99 at the loop's end, so Read moves to the next row
                ' without adding an item.
                If gdbRDMst("MESC").ToString = (1) Then GoTo L99
            End If
            objTarget.Items.Add(gdbRDMst(strField).ToString)
L99:
        Loop
        ' The shared reader must be closed before the next query on gcmdMst.
        gdbRDMst.Close()

    End Sub

    ''' <summary>
    ''' Same query, filtering and order as SetCode, but fills a ComboBox and takes the
    ''' seven-character prefix with Left.
    ''' </summary>
    Public Sub SetCodeCbo(ByRef strSyu As String, ByRef strField As String, ByRef objTarget As ComboBox)

        Call OpenMstDB()

        gcmdMst.CommandText = "select * from CodeIndex WHERE Code1='" & Replace(strSyu, "'", "''") & "' ORDER BY RecNo"
        gdbRDMst = gcmdMst.ExecuteReader
        Do Until gdbRDMst.Read = False
            If gIni.intEcoMode = 0 Then
                If Left(strSyu, 7) = ("KikiFlg") AndAlso Trim(gdbRDMst("Name").ToString) = ("Q-hiﾌｧﾝ A(ｱﾚﾙﾊﾞｽﾀｰ)") Then
                    '標準タイプのスパイラルファンのときはアレルバスター仕様不可とする
                    GoTo L99
                End If
                If gdbRDMst("MESC").ToString = (1) Then GoTo L99
            End If
            objTarget.Items.Add(gdbRDMst(strField).ToString)
L99:
        Loop
        gdbRDMst.Close()

    End Sub

    ''' <summary>
    ''' Appends every RoomName from the per-user RoomDB.mdb, ordered by SeqNumber, to the combo box
    ''' without clearing existing items. On first use it creates the user folder and copies the
    ''' template database from the master folder. After that, room data comes from the user's own
    ''' copy.
    ''' </summary>
    Public Sub SetRoomName(ByRef objTarget As ComboBox)

        Dim cn As New OleDb.OleDbConnection
        Dim strMSTFILENAME As String
        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader
        Dim strDBName As String
        Dim intCounter As Short

        'ユーザーフォルダにRoomDB.mdbが無い時はひな型からコピーする
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        strMSTFILENAME = "RoomDB.mdb"
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strMSTFILENAME) = False Then
            ' The copy happens only when the user file is missing, so an existing user copy keeps
            ' its rooms.
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strMSTFILENAME, gIni.strUserFolder & "\" & strMSTFILENAME, True)
        End If
        strMSTFILENAME = gIni.strUserFolder & "\" & strMSTFILENAME

        ' A private connection is opened here rather than a shared one; it is closed at L99 on
        ' both the empty and the filled path.
        strDBName = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RoomDB.mdb"
        With cn
            .ConnectionString = strDBName
            .Open()
        End With
        cmd.Connection = cn

        cmd.CommandText = "select * from tblRoomNew3 ORDER BY SeqNumber"
        RD = cmd.ExecuteReader
        ' An empty table jumps to L99, so the reader, command and connection are still closed.
        If RD.HasRows = False Then GoTo L99
        intCounter = objTarget.Items.Count
        Do Until RD.Read() = False
            With objTarget
                .Items.Add(RD("RoomName").ToString)
            End With
            intCounter = intCounter + 1
        Loop
L99:
        RD.Close()
        cmd.Dispose()
        cn.Close()
    End Sub

    ''' <summary>
    ''' The result depends only on intSw: True for 0, False for anything else; a run-time error also
    ''' gives False.
    ''' </summary>
    Public Function TblImportRoomNew(ByRef intSw As Short, ByRef strTableName As String) As Boolean

        On Error GoTo L0

        TblImportRoomNew = False

        If intSw = 0 Then
            TblImportRoomNew = True
        End If

        Exit Function

L0:
        On Error Resume Next


        TblImportRoomNew = False

        Exit Function

    End Function

    ''' <summary>
    ''' Base address for picture downloads; SetPicFile appends the picture file name to it.
    ''' </summary>
    Public Const mstrURL As String = "https://materials.example/material/?img="

    ''' <summary>
    ''' Returns a full local path to a product's picture. It returns "" when the product is blank,
    ''' unknown, has no PicFile, or the picture cannot be obtained. Sources are tried in order: the
    ''' shared picture folder, a previously downloaded copy in the web-picture folder, then a fresh
    ''' download into that folder.
    ''' </summary>
    Public Function SetPicFile(ByRef strHinban As String) As String
        Dim strRtn As String = ""
        Dim strPicFileName As String = ""
        Dim strMsg As String = ""


        SetPicFile = ""

        '製品情報.写真ファイル
        If Trim(strHinban) = ("") Then
            GoTo L99
        End If

        Call OpenMstDB()
        ' Rows are scanned in Hinban order and the first one with a non-blank PicFile wins, so a
        ' row matched by MainPN can supply the picture when the exact Hinban row has none.
        gcmdMst.CommandText = "select * from MstHin0New WHERE (Hinban = '" & Replace(Trim(strHinban), "'", "''") & "' OR MainPN = '" & Replace(Trim(strHinban), "'", "''") & "') order by Hinban"
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
        Else
            Do Until gdbRDMst.Read = False
                If Trim(gdbRDMst("PicFile").ToString) <> ("") Then
                    strPicFileName = gdbRDMst("PicFile").ToString
                    Exit Do
                End If

            Loop

        End If
        gdbRDMst.Close()

        'ファイル取得方式変更1 2021/06/18
        'ディレクトリ存在確認（ダウンロード用）
        If Not My.Computer.FileSystem.DirectoryExists(gIni.strPictWebFolder) Then My.Computer.FileSystem.CreateDirectory(gIni.strPictWebFolder)
        ' Records where the result came from: 0 shared folder, 1 web folder, 2 nothing found.
        Dim intReadOK As Short = 0      '0:true 1:false
        Dim strRetPictFile As String = ""

        'Main
        intReadOK = 0
        strRetPictFile = ""
        '1．共有サーバ
        Dim intMstErrNo As Short = 0

        If Trim(strPicFileName) <> ("") Then
            If My.Computer.FileSystem.FileExists(gIni.strPictFolder & "\" & strPicFileName) Then
                '共有サーバ
                intReadOK = 0
                strRetPictFile = gIni.strPictFolder & "\" & strPicFileName
            Else
                '2．ウェブダウンロード（ファイルが存在すればローカルフォルダー直下から）
                If My.Computer.FileSystem.FileExists(gIni.strPictWebFolder & "\" & strPicFileName) Then
                    intReadOK = 1
                    strRetPictFile = gIni.strPictWebFolder & "\" & strPicFileName
                Else
' Target of the single retry; the path is set again because the failed attempt cleared it.
L10:
                    intReadOK = 1
                    strRetPictFile = gIni.strPictWebFolder & "\" & strPicFileName
                    '3．ウェブダウンロード（ダウンロード処理））
                    Try
                        '歩掛把握 2021/11/15
                        My.Computer.Network.DownloadFile(mstrURL & strPicFileName, gIni.strPictWebFolder & "\" & strPicFileName)
                    Catch ex As Exception
                        ' Only Err.Number 5 triggers the protocol switch. On the first such
                        ' failure, Protocol_12 enables TLS 1.2/1.1 and the 999 marker schedules
                        ' one retry. A second failure of that kind only raises the counter to 2,
                        ' so the download is tried at most twice.
                        If Err.Number = 5 Then
                            If intMstErrNo = 0 Then
                                Call Protocol_12()
                                intMstErrNo = 999
                            Else
                                intMstErrNo = intMstErrNo + 1
                            End If
                        End If
                        ' Any download failure clears the result, which also skips the zero-length
                        ' check below.
                        intReadOK = 2
                        strRetPictFile = ""
                    End Try
                    '修正 069
                    If intMstErrNo = 999 Then
                        intMstErrNo = 1
                        GoTo L10
                    End If

                    If strRetPictFile <> ("") Then
                        ' A zero-byte file left by the download is deleted, so the next call does
                        ' not treat it as a cached picture.
                        If My.Computer.FileSystem.GetFileInfo(strRetPictFile).Length = 0 Then
                            My.Computer.FileSystem.DeleteFile(strRetPictFile)
                            intReadOK = 2
                            strRetPictFile = ""
                        End If
                    End If
                End If

            End If
        Else
            ' No PicFile in the master: the folders are not searched and "" is returned.
            intReadOK = 2
            strRetPictFile = ""
        End If

        strPicFileName = strRetPictFile


        SetPicFile = strPicFileName

L99:

    End Function




    ''' <summary>
    ''' Sets the process-wide ServicePointManager protocol to TLS 1.2 or 1.1 for later web requests,
    ''' including the retried download in SetPicFile; any exception is ignored.
    ''' </summary>
    Private Sub Protocol_12()
        Try
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12 Or SecurityProtocolType.Tls11
        Catch ex As Exception
            '取得に失敗しましたら何もしません（古いブラウザを使用している等）
        End Try
    End Sub


    ''' <summary>
    ''' Reverse of SetPicFile: finds the first product, in MainPN order, whose PicFile equals the
    ''' given name, and returns MainPN followed by AddPN. Example: MainPN "AB-10" with AddPN "K"
    ''' gives "AB-10K"; a blank AddPN gives "AB-10". No match or blank input gives "".
    ''' </summary>
    Public Function GetHinbanFromPicFile(ByRef strPicFileName As String) As String

        Dim strRtn As String = ""
        Dim strSQL As String = ""
        Dim strMainPN As String = ""
        Dim strAddPN As String = ""

        GetHinbanFromPicFile = ""

        '製品情報.写真ファイルから品番を取得
        If Trim(strPicFileName) = ("") Then
            GoTo L99
        End If

        Call OpenMstDB()
        gcmdMst.CommandText = "select * from MstHin0New WHERE PicFile = '" & Replace(Trim(strPicFileName), "'", "''") & "' order by MainPN"
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
        Else
            Do Until gdbRDMst.Read = False
                ' The WHERE clause already requires PicFile to equal the trimmed, non-blank name,
                ' so the first row read passes this test.
                If Trim(gdbRDMst("PicFile").ToString) <> ("") Then
                    strMainPN = gdbRDMst("MainPN").ToString
                    strAddPN = gdbRDMst("AddPN").ToString
                    Exit Do
                End If

            Loop

        End If
        gdbRDMst.Close()

        ' Concatenation only happens for a non-empty AddPN, so the plain MainPN is returned
        ' otherwise.
        If strAddPN <> ("") Then strMainPN = strMainPN & strAddPN

        GetHinbanFromPicFile = strMainPN


        Exit Function

L99:

    End Function

    ''' <summary>
    ''' Like the price lookups, this puts the row whose Hinban equals the input first, then the
    ''' rest in Hinban order, and reads only the first row. No row gives "".
    ''' </summary>
    Public Function SetHinmei(ByRef strHinban As String) As String

        SetHinmei = ""

        'MstHin0New.Hinbanから品名を取得
        Call OpenMstDB()

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        ' A local command on the shared master connection leaves the module-wide gcmdMst/gdbRDMst
        ' pair untouched.
        cmd.Connection = gcnMstDatabase
        '検索 2012/09/14
        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & Replace(Trim(strHinban), "'", "''") & "' OR MainPN='" & Replace(Trim(strHinban), "'", "''") & "') " &
            "ORDER BY IIf(Hinban='" & Replace(Trim(strHinban), "'", "''") & "',0,1), Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            GoTo L99
        End If
        ' HasRows was checked above, so this Read lands on the exact-Hinban row when one exists.
        RD.Read()
        SetHinmei = RD("Hinmei").ToString

L99:
        RD.Close()

    End Function

    ''' <summary>
    ''' Long product name (Hinmei_L) of the first matching row. Unlike SetHinmei, rows are ordered
    ''' by Hinban only, so an exact Hinban match does not come first. Example: for input "B1" with
    ''' rows Hinban "A9" (MainPN "B1") and Hinban "B1", the "A9" row is read.
    ''' </summary>
    Public Function SetHinmei_L(ByRef strHinban As String) As String

        SetHinmei_L = ""

        'MstHin0New.Hinbanから品名（長い物）を取得
        Call OpenMstDB()

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        cmd.Connection = gcnMstDatabase
        '検索 2012/09/14
        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & Replace(Trim(strHinban), "'", "''") & "' OR MainPN='" & Replace(Trim(strHinban), "'", "''") & "') order by Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            GoTo L99
        End If
        RD.Read()
        SetHinmei_L = RD("Hinmei_L").ToString

L99:
        RD.Close()

    End Function

    ''' <summary>
    ''' Returns KikiSheetFlg of the first matching row in Hinban order. It returns 9 both when no
    ''' row matches and when CIntSafty turns the stored value into 0. Example: a stored 2 gives 2; a
    ''' stored 0 gives 9.
    ''' </summary>
    Public Function getVA_Kbn(strHinban As String) As Short
        Dim intRetVaKbn As Short = 9

        getVA_Kbn = 9
        'MstHin0New.Hinbanから品名を取得
        Call OpenMstDB()

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        cmd.Connection = gcnMstDatabase
        '検索 2012/09/14
        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & Replace(Trim(strHinban), "'", "''") & "' OR MainPN='" & Replace(Trim(strHinban), "'", "''") & "') order by Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            getVA_Kbn = 9
            GoTo L99
        End If
        RD.Read()
        intRetVaKbn = CIntSafty(RD("KikiSheetFlg").ToString)
        If intRetVaKbn = 0 Then
            intRetVaKbn = 9
        End If
L99:
        RD.Close()
        getVA_Kbn = intRetVaKbn
    End Function

    ''' <summary>
    ''' Release date of the first matching row as yyyy/MM/dd text. It returns "0000/00/00" when no
    ''' row matches or the stored text does not parse as a date under the current culture.
    ''' </summary>
    Public Function getReleaseDate(ByRef strHinban As String) As String
        Dim strReleaseDate As String = ""
        Dim dtReleaseDate As Date
        Dim strRetReleaseDate As String = ""

        getReleaseDate = ""
        strRetReleaseDate = ""
        'MstHin0New.Hinbanから品名を取得
        Call OpenMstDB()

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        cmd.Connection = gcnMstDatabase
        '検索 2012/09/14
        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & Replace(Trim(strHinban), "'", "''") & "' OR MainPN='" & Replace(Trim(strHinban), "'", "''") & "') order by Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            strRetReleaseDate = "0000/00/00"
            GoTo L99
        End If
        RD.Read()
        strReleaseDate = Trim(RD("ReleaseDate").ToString)
        If Date.TryParse(strReleaseDate, dtReleaseDate) = False Then
            strRetReleaseDate = "0000/00/00"
            GoTo L99
        End If
        strRetReleaseDate = Format(dtReleaseDate, "yyyy/MM/dd")
L99:
        RD.Close()
        getReleaseDate = strRetReleaseDate

    End Function

    ''' <summary>
    ''' Builds the sales-status label for a product and reports its production-end state through
    ''' intProductEnd. The state is 1 when today is past ProduceEnd, 2 when an end date exists and
    ''' today is on or before it, and 0 when there is no valid end date or no row. Dates are
    ''' compared as yyyy/MM/dd strings, which order chronologically because every part has a fixed
    ''' width.
    ''' </summary>
    Public Function getSeisanKbn(ByRef strHinban As String, Optional ByRef intProductEnd As Short = 0) As String
        Dim strCheck_stock As String = ""
        Dim strReleaseDate As String = ""
        Dim strProduceEnd As String = ""
        Dim dtReleaseDate As Date
        Dim dtProduceEnd As Date
        ' Today as text and as a midnight Date. Blank or invalid stored dates are replaced by
        ' today, so the before-release and before-end tests below are false for them.
        Dim strNow As String = Format(Now, "yyyy/MM/dd")
        Dim dtNow As Date = CDate(Format(Now, "yyyy/MM/dd"))
        Dim intChk As Short = -1
        Dim strproduce_End As String = ""
        Dim intFlgStock As Short = 0
        Dim strRetReleaseDate As String = ""
        Dim strRetProduceEnd As String = ""


        getSeisanKbn = ""
        'MstHin0New.Hinbanから品名を取得
        Call OpenMstDB()

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        cmd.Connection = gcnMstDatabase
        '検索 2012/09/14
        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & Replace(Trim(strHinban), "'", "''") & "' OR MainPN='" & Replace(Trim(strHinban), "'", "''") & "') order by Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            strCheck_stock = ""
            intChk = -1
            GoTo L99
        End If
        RD.Read()
        strCheck_stock = Trim(RD("Check_stock").ToString)
        strReleaseDate = Trim(RD("ReleaseDate").ToString)
        strProduceEnd = Trim(RD("ProduceEnd").ToString)
        strproduce_End = strProduceEnd
        intFlgStock = CIntSafty(RD("flg_stock").ToString)
        ' A parsed ReleaseDate is kept for the comparison and also copied into strRetReleaseDate,
        ' which marks that a real date existed for the new-release check.
        If strReleaseDate <> ("") AndAlso Date.TryParse(strReleaseDate, dtReleaseDate) Then
            ' ReleaseDate text that is not a date is handled like a blank date.
            strReleaseDate = Format(dtReleaseDate, "yyyy/MM/dd")
            strRetReleaseDate = strReleaseDate
        Else
            dtReleaseDate = CDate(strNow)
            strReleaseDate = Format(dtReleaseDate, "yyyy/MM/dd")
            strRetReleaseDate = ""
        End If

        ' Same handling for ProduceEnd; strproduce_End is blanked when no valid date exists, so
        ' intProductEnd becomes 0 instead of 2.
        If strProduceEnd <> ("") AndAlso Date.TryParse(strProduceEnd, dtProduceEnd) Then
            strProduceEnd = Format(dtProduceEnd, "yyyy/MM/dd")
            strRetProduceEnd = strProduceEnd
        Else
            strproduce_End = ""
            dtProduceEnd = CDate(strNow)
            strProduceEnd = Format(dtProduceEnd, "yyyy/MM/dd")
            strRetProduceEnd = ""
        End If

        intChk = 0

L99:
        RD.Close()

        ' No matching row: empty label and intProductEnd 0.
        If intChk = -1 Then
            intProductEnd = 0
            getSeisanKbn = ""
            Exit Function
        End If

        '発売前、終了後の表示
        If strNow > strProduceEnd Then
            intProductEnd = 1
        Else
            If strproduce_End <> ("") Then
                intProductEnd = 2
            Else
                intProductEnd = 0
            End If
        End If

        ' Label priority: before release, then before end, then stock text or the new and ended
        ' marks.
        If strNow < strReleaseDate Then
            getSeisanKbn = "発売予定(" & Format(dtReleaseDate, "yyyy") & "年" & Format(dtReleaseDate, "MMM") & "月)"
        Else
            ' On the end date itself this test is false, so that day falls through to the stock
            ' branch.
            If strNow < strProduceEnd Then
                getSeisanKbn = "終了予定(" & Format(dtProduceEnd, "yyyy") & "年" & Format(dtProduceEnd, "MMM") & "月)"
            Else
                '2013/12/13 MstHin0New.Check_stock優先
                If intFlgStock = 0 Then
                    If strCheck_stock <> ("") Then
                        getSeisanKbn = strCheck_stock
                        GoTo L999
                    End If
                Else
                    '新発売マーク 2021/09/10 1ヶ月(MstHin0New.ReleaseDate)
                    If strRetReleaseDate <> ("") Then
                        ' The new-release window compares year and month only: a product released
                        ' in month M shows the mark through the end of month M+1, whatever the
                        ' day. strNow switches to yyyy/MM here, after all day-level comparisons
                        ' are done.
                        Dim strCK As String = ""
                        strNow = Format(Now(), "yyyy/MM")
                        Dim dtCK As Date = dtReleaseDate.AddMonths(1)
                        strCK = Format(dtCK, "yyyy/MM")
                        If strNow <= strCK Then
                            getSeisanKbn = "新発売(" & Format(dtReleaseDate, "yyyy") & "年" & Format(dtReleaseDate, "MMM") & "月)"
                            GoTo L999
                        End If
                    End If
                    '終了品マーク 2021/09/10 (MstHin0New.ProduceEnd)
                    If strRetProduceEnd <> ("") Then
                        getSeisanKbn = "終了品(" & Format(dtProduceEnd, "yyyy") & "年" & Format(dtProduceEnd, "MMM") & "月)"
                        GoTo L999
                    End If
                    If strCheck_stock <> ("") Then
                        getSeisanKbn = strCheck_stock
                        GoTo L999
                    End If
                End If
                getSeisanKbn = ""
            End If
        End If

L999:
    End Function

    ''' <summary>
    ''' Trimmed "separately" text of the first matching row in Hinban order, or "" when none.
    ''' </summary>
    Public Function getSeparately(ByRef strHinban As String) As String

        getSeparately = ""
        'MstHin0New.Hinbanから品名を取得
        Call OpenMstDB()

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        cmd.Connection = gcnMstDatabase
        '検索 2012/09/14
        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & Replace(Trim(strHinban), "'", "''") & "' OR MainPN='" & Replace(Trim(strHinban), "'", "''") & "') order by Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            GoTo L99
        End If
        RD.Read()
        getSeparately = Trim(RD("separately").ToString)

L99:
        RD.Close()

    End Function

    ''' <summary>
    ''' Returns a product's MESC flag for a plan group, or 0 when any lookup step finds nothing. The
    ''' group's row in tblHinGroupName_ACHRate names which column of the mesc table to read. The
    ''' column is therefore chosen per group at run time.
    ''' </summary>
    Public Function getMescNew(ByRef strHinban As String, intPlanGroupNo As Short) As Short
        '単価表ﾌｧｲﾙ1を参照して取得（Excel版と同じ方式に変更）
        '----------------------------------------------------
        Dim strSelCode As String = ""
        Dim dbRD As OleDb.OleDbDataReader
        Dim intColumnNum As Short
        Dim intTableFound As Short
        Dim intTargetColum As Short

        '歩掛把握関連コード 2021/11/15
        getMescNew = 0

        'PAC仕入れデータのMESCはフラグデータからの設定を優先
        If gIni.intEcoMode = 1 Then
            If gIni.intCustomer = 0 Then
                If intPlanGroupNo = 1 Then
                    getMescNew = 0
                    If L_W.PlanNo > 50 Then Exit Function
                    Dim intMesc As Short = 0
                    intMesc = getMescOffice(strHinban, intPlanGroupNo)
                    getMescNew = intMesc
                    Exit Function
                End If
            End If
        End If

        ' Group 1 uses the PES database and every other group the SP database. Neither connection
        ' is opened here, so it has to be open already.
        If intPlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & intPlanGroupNo & " Order by GroupNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        Do Until gdbRDMstHinAuto.Read() = False
            strSelCode = Trim(gdbRDMstHinAuto("mesc").ToString)
            Exit Do
        Loop
        gdbRDMstHinAuto.Close()

        If strSelCode = ("") Then
            getMescNew = 0
            Exit Function
        End If

        '単価表ﾌｧｲﾙ「mpriceの構造変更に伴い対応をmesc_f1に変更
        gcmdMstHinAuto.CommandText = "select * from mesc"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        intTableFound = 0
        intTargetColum = 0
        intColumnNum = gdbRDMstHinAuto.FieldCount - 1

        '対象項目の検索
        For intTargetColum = 0 To intColumnNum
            If gdbRDMstHinAuto.GetName(intTargetColum) = strSelCode Then
                intTableFound = 1
                Exit For
            End If
        Next
        gdbRDMstHinAuto.Close()
        If intTableFound = 0 Then
            getMescNew = 0
            Exit Function
        End If
        ' The first row in Hinban order is used, as in the MstHin0New lookups.
        gcmdMstHinAuto.CommandText = "select * from mesc WHERE (Hinban='" & Replace(Trim(strHinban), "'", "''") & "' OR MainPN='" & Replace(Trim(strHinban), "'", "''") & "') order by Hinban"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        If gdbRDMstHinAuto.HasRows = False Then
            getMescNew = 0
            gdbRDMstHinAuto.Close()
            Exit Function
        End If
        gdbRDMstHinAuto.Read()
        getMescNew = CIntSafty(gdbRDMstHinAuto(strSelCode).ToString)
        gdbRDMstHinAuto.Close()

    End Function

    ''' <summary>
    ''' Group-1-only MESC lookup in mesc_office, keyed by the product's KikiFlg_N. Plans below 50
    ''' read flg_simple and all others flg_free. Other groups, or no mesc_office row for the flag,
    ''' give 0.
    ''' </summary>
    Public Function getMescOffice(ByRef strHinban As String, intPlanGroupNo As Short) As Short
        Dim intKikiFlg_N As Int32 = 0
        Dim strField As String = ""
        '歩掛把握関連コード 2021/11/15
        getMescOffice = 0

        If intPlanGroupNo <> 1 Then Exit Function
        intKikiFlg_N = GetKikiFlg_N(strHinban)
        gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        gcmdMstHinAuto.CommandText = "select * from mesc_office WHERE KikiFlg_N=" & intKikiFlg_N & " order by KikiFlg_N"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        If gdbRDMstHinAuto.HasRows = False Then
            getMescOffice = 0
            gdbRDMstHinAuto.Close()
            Exit Function
        End If
        gdbRDMstHinAuto.Read()
        Select Case L_W.PlanNo
            Case Is < 50
                strField = "flg_simple"
            Case Else
                strField = "flg_free"
        End Select
        getMescOffice = CIntSafty(gdbRDMstHinAuto(strField).ToString)
        gdbRDMstHinAuto.Close()
    End Function

    ''' <summary>
    ''' NoEstimate flag of the first matching row in Hinban order, converted by CIntSafty; 0 when
    ''' none.
    ''' </summary>
    Public Function GetNoEstimate(ByRef strHinban As String) As Short

        GetNoEstimate = 0

        'MstHin0New.Hinbanから品名を取得
        Call OpenMstDB()

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        cmd.Connection = gcnMstDatabase
        '検索 2012/09/14
        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & Replace(Trim(strHinban), "'", "''") & "' OR MainPN='" & Replace(Trim(strHinban), "'", "''") & "') order by Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            GetNoEstimate = 0
            GoTo L99
        End If
        RD.Read()
        GetNoEstimate = CIntSafty(RD("NoEstimate").ToString)

L99:
        RD.Close()

    End Function

   
    ''' <summary>
    ''' NoHinban flag, with the same lookup and default as GetNoEstimate.
    ''' </summary>
    Public Function GetNoHinban(ByRef strHinban As String) As Short

        GetNoHinban = 0

        'MstHin0New.Hinbanから品名を取得
        Call OpenMstDB()

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        cmd.Connection = gcnMstDatabase
        '検索 2012/09/14
        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & Replace(Trim(strHinban), "'", "''") & "' OR MainPN='" & Replace(Trim(strHinban), "'", "''") & "') order by Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            GetNoHinban = 0
            GoTo L99
        End If
        RD.Read()
        GetNoHinban = CIntSafty(RD("NoHinban").ToString)

L99:
        RD.Close()

    End Function


    ''' <summary>
    ''' Hinban_P text of the first matching row in Hinban order; "" when none.
    ''' </summary>
    Public Function GetHinban_P(ByRef strHinban As String) As String

        GetHinban_P = ""
        'MstHin0New.Hinbanから品名を取得
        Call OpenMstDB()

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        cmd.Connection = gcnMstDatabase
        '検索 2012/09/14
        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & Replace(Trim(strHinban), "'", "''") & "' OR MainPN='" & Replace(Trim(strHinban), "'", "''") & "') order by Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            GetHinban_P = ""
            GoTo L99
        End If
        RD.Read()
        GetHinban_P = RD("Hinban_P").ToString
L99:
        RD.Close()
    End Function

    ''' <summary>
    ''' Decides which price revision applies and fills the gintRevision_* and gdtRevision_* fields
    ''' that the price functions read. Its sources are the plan group's row (Revision_flg, ini, id),
    ''' the revision date table, and the first tblMituSitei row, which holds the revision saved with
    ''' the estimate. intNewFlg 1 starts from the master's current revision instead of the saved
    ''' one.
    ''' </summary>
    Public Sub SetReadRevision(intNewFlg As Short)
        'V1595E MstHin0Newが無くなっててもGetTanka()処理出来るように
        Dim strRTN As String
        Dim strDate As String
        Dim strSql As String
        Dim dtDisplay_Period As Date
        '旧方式のMstHin0Newからのデータ取得関連分デッドロックに陥る不具合修正 2023/09/07------>>
        Call OpenAutoPESDB()
        Call OpenAutoSPDB()
        '旧方式のMstHin0Newからのデータ取得関連分デッドロックに陥る不具合修正 2023/09/07<<------

        'バージョン管理 tblHinGroupName_ACHRate,tbl_Price_Revision_Date 2023/02/10
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        ' Only the first row in RecNo order is used; if the group has no row, the three values
        ' keep what an earlier call left.
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        Do Until gdbRDMstHinAuto.Read() = False
            strRTN = gdbRDMstHinAuto("Revision_flg").ToString
            gintRevision_flg = CIntSafty(strRTN)                'リビジョン管理
            strRTN = gdbRDMstHinAuto("Revision_ini").ToString
            gintRevision_Ini = CIntSafty(strRTN)                'Ini値
            strRTN = gdbRDMstHinAuto("Revision_id").ToString
            gintRevision_id = CIntSafty(strRTN)                 'レビジョンID
            Exit Do
        Loop
        gdbRDMstHinAuto.Close()
        '資材データベース処理から
        If gcnMstHinAutoPESDatabase.State = ConnectionState.Open Then gcnMstHinAutoPESDatabase.Close()
        If gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then gcnMstHinAutoSPDatabase.Close()

        'Sys.mdb
        gcmdMst.CommandText = "select * from tbl_Price_Revision_Date WHERE Revision_id=" & gintRevision_id & " ORDER BY Revision_id"
        gdbRDMst = gcmdMst.ExecuteReader
        Do Until gdbRDMst.Read() = False
            gdtRevision_Date = gdbRDMst("Revision_Date")
            Exit Do
        Loop
        gdbRDMst.Close()


        'LogData.mdb:tblMituSitei
        gcmd.CommandText = "select * from tblMituSitei"
        gdbRD = gcmd.ExecuteReader
        ' An empty tblMituSitei means no saved revision: id_D ends at 0, and the id_R = 0 rule
        ' below then applies the master's current revision.
        If gdbRD.HasRows = False Then
            gintRevision_Ini_D = 1          '初期値
            gintRevision_id_D = 1           'レビジョンID
            gintRevision_id_D = 0           'レビジョンID 2021/05/17
            gintRevision_GroupNo = 0
        Else
            Do Until gdbRD.Read() = False
                strRTN = gdbRD("Revision_Ini").ToString
                If CIntSafty(strRTN) = 1 Then           '初期値
                    gintRevision_Ini_D = 1              '初期値
                Else
                    gintRevision_Ini_D = 0              '初期値
                End If
                strRTN = gdbRD("Revision_id").ToString
                gintRevision_id_D = CIntSafty(strRTN)   'レビジョンID
                strRTN = gdbRD("PlanGroupNo").ToString
                gintRevision_GroupNo = CIntSafty(strRTN)
                Exit Do
            Loop
        End If
        gdbRD.Close()

        ' The applied revision starts as the saved one.
        gintRevision_Ini_R = gintRevision_Ini_D
        gintRevision_id_R = gintRevision_id_D

        If intNewFlg = 1 Then
            gintRevision_Ini_R = 0
            gintRevision_id_R = gintRevision_id
        End If
        'レビジョン設定無し
        If gintRevision_id_R = 0 Then
            gintRevision_Ini_R = gintRevision_Ini
            gintRevision_id_R = gintRevision_id
            gintRevision_id_D = gintRevision_id 'For方式使用時のID設定
        End If

        ' Example: Revision_flg 0, master id 3, saved id 2 with Ini 0 gives id_R 2 and HikakuFlg
        ' 1. This runs after the intNewFlg override, so a new estimate whose saved id is 2 also
        ' ends with id_R 2.
        gintRevision_HikakuFlg = 0
        If gintRevision_flg = 0 Then
            If gintRevision_id_D < gintRevision_id Then
                gintRevision_id_R = gintRevision_id_D
                If gintRevision_Ini_D = 0 Then
                    gintRevision_HikakuFlg = 1      '単価比較する
                End If
            End If
        End If

        'レビジョン対応コメント（ガイダンス）
        gintRevision_CommentSW = 0
        ' Guidance switch: turned on when a date row exists for the applied revision, then
        ' possibly turned off by date. Without a row it stays 0, and gdtRevision_Date_R keeps its
        ' previous value.
        gcmdMst.CommandText = "select * from tbl_Price_Revision_Date WHERE Revision_id=" & gintRevision_id_R & " ORDER BY Revision_id"
        gdbRDMst = gcmdMst.ExecuteReader
        Do Until gdbRDMst.Read() = False
            gdtRevision_Date_R = gdbRDMst("Revision_Date")

            dtDisplay_Period = gdbRDMst("Display_Period") 'コメント表示期間
            gintRevision_CommentSW = 1
            If gintRevision_flg = 0 Then
                If gintRevision_id_R = gintRevision_id Then
                    If gintRevision_Ini_R = 0 Then
                        strSql = Format(Now(), "yyyy/MM/dd")            'Now
                        strDate = Format(dtDisplay_Period, "yyyy/MM/dd")

                        ' Formatting through a ja-JP culture forced to the Gregorian calendar
                        ' keeps yyyy a four-digit western year, so the string comparison below
                        ' follows date order.
                        Dim dtCultureInfo As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CreateSpecificCulture("ja-JP")
                        dtCultureInfo.DateTimeFormat.Calendar = New System.Globalization.GregorianCalendar() ' 和暦用のカレンダーセット     

                        strSql = String.Format(dtCultureInfo, "{0:yyyy/MM/dd}", Now())
                        strDate = String.Format(dtCultureInfo, "{0:yyyy/MM/dd}", dtDisplay_Period)

                        ' Revision_flg 0, current revision, non-initial: the comment is hidden
                        ' once today is after Display_Period, so it still shows on that day.
                        If strSql > strDate Then
                            gintRevision_CommentSW = 0
                        End If
                    End If
                End If
            Else
                If gintRevision_id_R = gintRevision_id Then
                    If gintRevision_Ini_R = 0 Then
                        strRTN = gdbRDMst("display_flg").ToString

                        ' Revision_flg non-zero: display_flg 1 keeps the comment, 2 hides it from
                        ' the revision date on (inclusive), and any other value keeps it.
                        Select Case CIntSafty(strRTN)
                            Case 1

                            Case 2
                                strSql = Format(Now(), "yyyy/MM/dd")            'Now
                                strDate = Format(gdtRevision_Date_R, "yyyy/MM/dd")
                                Dim dtCultureInfo As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CreateSpecificCulture("ja-JP")
                                dtCultureInfo.DateTimeFormat.Calendar = New System.Globalization.GregorianCalendar() ' 和暦用のカレンダーセット     
                                strSql = String.Format(dtCultureInfo, "{0:yyyy/MM/dd}", Now())
                                strDate = String.Format(dtCultureInfo, "{0:yyyy/MM/dd}", gdtRevision_Date_R)
                                If strSql >= strDate Then
                                    gintRevision_CommentSW = 0
                                End If
                        End Select
                    End If
                End If
            End If
            Exit Do
        Loop
        gdbRDMst.Close()

    End Sub

    ''' <summary>
    ''' Picks the unit price of one MstHin0New row for the applied revision. TDate1, TDate2 and
    ''' TDate3 are tested in that order, and the first date the revision has reached selects Tanka1,
    ''' Tanka2 or Tanka3. A null TDate2 or TDate3 falls back to the previous price. If no date is
    ''' reached, the result is 0 and blnTanka3Ng is set. A gintRevision_Ini_R other than 0 or 1
    ''' gives 0 without the flag.
    ''' </summary>
    Private Function GetTankaEffectiveFromMstRow(ByVal dbRD As OleDb.OleDbDataReader, ByRef blnTanka3Ng As Boolean) As Long
        Dim strRTN As String

        GetTankaEffectiveFromMstRow = 0
        blnTanka3Ng = False


        'ｽｷｬﾝｽﾃｰ比較モデル
        Select Case gintRevision_Ini_R
            Case 0
                ' Current revision in non-initial state: Tanka1 is taken directly, with no date
                ' tests.
                If gintRevision_id_R = gintRevision_id Then      '管理データより最新
                    strRTN = dbRD("Tanka1").ToString
                    GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                Else
                    ' HikakuFlg 1 counts the revision date itself as reached (>=); otherwise the
                    ' revision must be strictly later (>). Example: revision date equal to TDate1
                    ' with TDate2 null still gives Tanka1 in both branches, once by the first test
                    ' and once by the null fallback.
                    If gintRevision_HikakuFlg = 1 Then      '単価比較する
                        If gdtRevision_Date_R >= dbRD("TDate1") Then
                            strRTN = dbRD("Tanka1").ToString
                            GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                        Else
                            If IsDBNull(dbRD("TDate2")) = True Then
                                strRTN = dbRD("Tanka1").ToString
                                GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                            Else
                                If gdtRevision_Date_R >= dbRD("TDate2") Then
                                    strRTN = dbRD("Tanka2").ToString
                                    GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                                Else
                                    If IsDBNull(dbRD("TDate3")) = True Then
                                        strRTN = dbRD("Tanka2").ToString
                                        GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                                    Else
                                        If gdtRevision_Date_R >= dbRD("TDate3") Then
                                            strRTN = dbRD("Tanka3").ToString
                                            GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                                        Else
                                            GetTankaEffectiveFromMstRow = 0
                                            blnTanka3Ng = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Example: TDate1 after the revision date and TDate2 set and earlier than
                        ' it: Tanka2 is returned.
                        If gdtRevision_Date_R > dbRD("TDate1") Then
                            strRTN = dbRD("Tanka1").ToString
                            GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                        Else
                            If IsDBNull(dbRD("TDate2")) = True Then
                                strRTN = dbRD("Tanka1").ToString
                                GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                            Else
                                If gdtRevision_Date_R > dbRD("TDate2") Then
                                    strRTN = dbRD("Tanka2").ToString
                                    GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                                Else
                                    If IsDBNull(dbRD("TDate3")) = True Then
                                        strRTN = dbRD("Tanka2").ToString
                                        GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                                    Else
                                        If gdtRevision_Date_R > dbRD("TDate3") Then
                                            strRTN = dbRD("Tanka3").ToString
                                            GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                                        Else
                                            GetTankaEffectiveFromMstRow = 0
                                            blnTanka3Ng = True
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            ' Initial state: the same date tests as above, but without the current-revision
            ' shortcut.
            Case 1

                If gintRevision_HikakuFlg = 1 Then      '単価比較する
                    If gdtRevision_Date_R >= dbRD("TDate1") Then
                        strRTN = dbRD("Tanka1").ToString
                        GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                    Else
                        If IsDBNull(dbRD("TDate2")) = True Then
                            strRTN = dbRD("Tanka1").ToString
                            GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                        Else
                            If gdtRevision_Date_R >= dbRD("TDate2") Then
                                strRTN = dbRD("Tanka2").ToString
                                GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                            Else
                                If IsDBNull(dbRD("TDate3")) = True Then
                                    strRTN = dbRD("Tanka2").ToString
                                    GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                                Else
                                    If gdtRevision_Date_R >= dbRD("TDate3") Then
                                        strRTN = dbRD("Tanka3").ToString
                                        GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                                    Else
                                        GetTankaEffectiveFromMstRow = 0
                                        blnTanka3Ng = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                Else
                    If gdtRevision_Date_R > dbRD("TDate1") Then
                        strRTN = dbRD("Tanka1").ToString
                        GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                    Else
                        If IsDBNull(dbRD("TDate2")) = True Then
                            strRTN = dbRD("Tanka1").ToString
                            GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                        Else
                            If gdtRevision_Date_R > dbRD("TDate2") Then
                                strRTN = dbRD("Tanka2").ToString
                                GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                            Else
                                If IsDBNull(dbRD("TDate3")) = True Then
                                    strRTN = dbRD("Tanka2").ToString
                                    GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                                Else
                                    If gdtRevision_Date_R > dbRD("TDate3") Then
                                        strRTN = dbRD("Tanka3").ToString
                                        GetTankaEffectiveFromMstRow = CLngSafty(strRTN)
                                    Else
                                        GetTankaEffectiveFromMstRow = 0
                                        blnTanka3Ng = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

        End Select

    End Function

    ''' <summary>
    ''' Returns the highest effective price among all rows matching Hinban or MainPN, preferring
    ''' rows whose Hinban equals the input ignoring case. Rows flagged by
    ''' GetTankaEffectiveFromMstRow or priced 0 are ignored. Example: input "ab1" with Hinban "AB1"
    ''' at 500 and Hinban "AB1-K" (MainPN "AB1") at 800 returns 500; if "AB1" were priced 0, it
    ''' would return 800.
    ''' </summary>
    Public Function GetTankaMaxForHinban(ByRef strHinban As String) As Long
        Dim lngRTN As Long
        Dim lngMaxAll As Integer = 0
        Dim lngMaxSame As Integer = 0
        Dim bNgAll As Boolean = False
        Dim bNgSame As Boolean = False
        Dim bExactFound As Boolean = False
        Dim strNoSpace As String
        Dim strUpper As String
        Dim dbRD As OleDb.OleDbDataReader
        Dim cmd As New OleDb.OleDbCommand
        Dim strEscapePN As String

        GetTankaMaxForHinban = 0
        strNoSpace = Trim(strHinban)
        strUpper = UCase(strNoSpace)

        Call OpenMstDB()
        cmd.Connection = gcnMstDatabase

        ' Reset before the query so the flag reflects only this call.
        gintTanka3_NG = 0
        strEscapePN = Replace(strNoSpace, "'", "''")

        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & strEscapePN & "' OR MainPN='" & strEscapePN & "') " &
            "ORDER BY IIf(Hinban='" & strEscapePN & "',0,1), Hinban"

        dbRD = cmd.ExecuteReader
        If dbRD.HasRows = False Then
            GetTankaMaxForHinban = 0
            dbRD.Close()
            gintTanka3_NG = 1
            Exit Function
        End If

        Do Until dbRD.Read() = False
            ' Set for every row read, so it only records that the product exists.
            bExactFound = True

            Dim bNgTmpRow As Boolean = False
            Dim lngTmpRow As Long = CLngSafty(GetTankaEffectiveFromMstRow(dbRD, bNgTmpRow))

            If bNgTmpRow = False AndAlso lngTmpRow > 0 Then
                ' Becomes True once any row gives a usable positive price; bNgSame does the same
                ' for rows whose Hinban equals the input.
                bNgAll = True
                If lngTmpRow > lngMaxAll Then lngMaxAll = CInt(lngTmpRow)

                'COMPANY-CODE比較は大文字比較
                If UCase(Trim(dbRD("Hinban").ToString)) = strUpper Then
                    bNgSame = True
                    If lngTmpRow > lngMaxSame Then lngMaxSame = CInt(lngTmpRow)
                End If
            End If
        Loop
        dbRD.Close()
        ' Rows exist but none gives a usable price: flagged the same way as no row at all.
        If bExactFound = True AndAlso bNgAll = False Then gintTanka3_NG = 1
        If bNgSame = True AndAlso lngMaxSame > 0 Then
            lngRTN = lngMaxSame
        Else
            lngRTN = lngMaxAll
        End If
        GetTankaMaxForHinban = lngRTN


    End Function

    ''' <summary>
    ''' Effective price of the first row, with an exact Hinban match ordered ahead of MainPN
    ''' matches. Unlike GetTankaMaxForHinban, no matching row returns 0 and leaves gintTanka3_NG at
    ''' 0.
    ''' </summary>
    Public Function GetTanka(ByRef strHinban As String) As Long
        Dim lngRTN As Integer

        Call OpenMstDB()
        Dim strEscapePN As String
        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        cmd.Connection = gcnMstDatabase
        gintTanka3_NG = 0
        strEscapePN = Replace(Trim(strHinban), "'", "''")

        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & strEscapePN & "' OR MainPN='" & strEscapePN & "') " &
            "ORDER BY IIf(Hinban='" & strEscapePN & "',0,1), Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            lngRTN = 0
            GoTo L99
        End If
        RD.Read()

        '管理状態（初期状況）
        Dim blnTanka3Ng As Boolean = False
        lngRTN = CLngSafty(GetTankaEffectiveFromMstRow(RD, blnTanka3Ng))
        If blnTanka3Ng Then gintTanka3_NG = 1

L99:
        RD.Close()
        GetTanka = lngRTN

    End Function

    ''' <summary>
    ''' Returns 1 when the product's TDate1 is tied to the applied revision, otherwise 0. In initial
    ''' state (Ini_R 1) the result is always 0. Revision id 1 marks items whose TDate1 is on or
    ''' before the revision date; other ids mark only items whose TDate1 equals it exactly.
    ''' </summary>
    Public Function GetTanka_Kigou(ByRef strHinban As String) As Short

        Dim lngAns As Integer = 0
        Dim lngRTN As Short = 0

        Call OpenMstDB()
        Dim strEscapePN As String
        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        cmd.Connection = gcnMstDatabase
        strEscapePN = Replace(Trim(strHinban), "'", "''")

        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & strEscapePN & "' OR MainPN='" & strEscapePN & "') " &
            "ORDER BY IIf(Hinban='" & strEscapePN & "',0,1), Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            lngAns = 0
            GoTo L99
        End If
        RD.Read()

        '管理状態（初期状況）
        Select Case gintRevision_Ini_R
            Case 0
                '新レビジョンの価格改定項目のとき
                If gintRevision_id_R = 1 Then
                    If gdtRevision_Date_R >= RD("TDate1") Then
                        lngRTN = 1
                    Else
                        lngRTN = 0
                    End If
                Else
                    '通常価格改定項目のとき
                    If gdtRevision_Date_R = RD("TDate1") Then
                        lngRTN = 1
                    Else
                        lngRTN = 0
                    End If

                End If
            Case 1
                lngRTN = 0
        End Select

L99:
        RD.Close()

        GetTanka_Kigou = lngRTN

    End Function

    ''' <summary>
    ''' Fills price and name through two separate lookups; GetTanka also resets gintTanka3_NG.
    ''' </summary>
    Public Sub SetHinmeiTanka(ByRef strHinban As String, ByRef lngTanka As Integer, ByRef strHinmei As String)

        lngTanka = CInt(GetTanka(strHinban))
        strHinmei = SetHinmei(strHinban)

    End Sub

    ''' <summary>
    ''' KikiFlg_N of the first matching row, exact Hinban first; 0 when none. getMescOffice,
    ''' setSWHinban_List and GetS23_Flg key their lookups on this value.
    ''' </summary>
    Public Function GetKikiFlg_N(ByRef strHinban As String) As Integer

        GetKikiFlg_N = 0

        'MstHin0New.Hinbanから品名を取得
        Call OpenMstDB()

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader
        Dim strEscapePN As String

        cmd.Connection = gcnMstDatabase
        strEscapePN = Replace(Trim(strHinban), "'", "''")

        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & strEscapePN & "' OR MainPN='" & strEscapePN & "') " &
            "ORDER BY IIf(Hinban='" & strEscapePN & "',0,1), Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            GetKikiFlg_N = 0
            GoTo L99
        End If
        RD.Read()
        GetKikiFlg_N = CLngSafty(RD("KikiFlg_N").ToString)

L99:
        RD.Close()

    End Function

    '品番をPN+UNと分離して主品番を取得する(ドキュメント用品番表示の分解含めて処理) 2024/10/22
    Public Function GetMainPN(ByRef strHinban As String) As String

        Dim strHinNoSpace As String
        Dim intWK As Integer
        Dim strEscapePN As String
        strHinNoSpace = Trim(strHinban)
        ' Only the part before the first " + " is looked up: "AB-10 + UN5" becomes "AB-10", while
        ' "AB-10+UN5" without spaces is searched as it is.
        intWK = InStr(strHinNoSpace, " + ")
        If intWK > 0 Then
            strHinNoSpace = Trim(Left(strHinNoSpace, intWK - 1))
        End If

        GetMainPN = ""
        Call OpenMstDB()

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        cmd.Connection = gcnMstDatabase
        strEscapePN = Replace(strHinNoSpace, "'", "''")

        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & strEscapePN & "' OR MainPN='" & strEscapePN & "') " &
            "ORDER BY IIf(Hinban='" & strEscapePN & "',0,1), Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            GetMainPN = ""
            GoTo L99
        End If

        RD.Read()
        ' The row's MainPN is returned, so an input matched by Hinban yields that row's MainPN
        ' value rather than the input itself.
        GetMainPN = RD("MainPN").ToString

L99:
        RD.Close()
        Exit Function
    End Function

    '見積書B系をふまえて登録されている品番表示から主品番を取得するためのラッパー
    '見積書B系の文字列及び品間ラインの付け足し時にも対応するGetMainPN()実行直前処理として分離.
    Public Function GetMainPN_FromBodyHinbanDisplay(ByVal strHinban As String) As String
        ' The argument is taken by value, so the caller's string cannot be changed through
        ' GetMainPN's ByRef parameter.
        Return GetMainPN(strHinban)
    End Function

    ''' <summary>
    ''' addPN text of the first matching row, exact Hinban first; "" when none.
    ''' </summary>
    Public Function Get_addPN(ByRef strHinban As String) As String

        Dim strEscapePN As String

        Get_addPN = ""
        Call OpenMstDB()

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        cmd.Connection = gcnMstDatabase
        strEscapePN = Replace(Trim(strHinban), "'", "''")

        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & strEscapePN & "' OR MainPN='" & strEscapePN & "') " &
            "ORDER BY IIf(Hinban='" & strEscapePN & "',0,1), Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            Get_addPN = ""
            GoTo L99
        End If
        RD.Read()
        Get_addPN = RD("addPN").ToString
L99:
        RD.Close()

    End Function

    ''' <summary>
    ''' MainPN_D text of the first matching row, exact Hinban first; GetEffect uses it to find
    ''' MstHinS5 rows.
    ''' </summary>
    Public Function GetMainPN_D(ByRef strHinban As String) As String

        Dim strEscapePN As String

        GetMainPN_D = ""
        Call OpenMstDB()

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader

        cmd.Connection = gcnMstDatabase
        strEscapePN = Replace(Trim(strHinban), "'", "''")

        cmd.CommandText = "select * from MstHin0New WHERE (Hinban='" & strEscapePN & "' OR MainPN='" & strEscapePN & "') " &
            "ORDER BY IIf(Hinban='" & strEscapePN & "',0,1), Hinban"

        RD = cmd.ExecuteReader
        If RD.HasRows = False Then
            GetMainPN_D = ""
            GoTo L99
        End If
        RD.Read()
        GetMainPN_D = RD("MainPN_D").ToString
L99:
        RD.Close()

    End Function

    ''' <summary>
    ''' Converts the value to Single with CSngSafty, then to a whole number with CLngSafty, and
    ''' returns that number as an Integer.
    ''' </summary>
    Public Function CalcTaskPrice(ByRef vntValue As Object) As Integer
        Dim sngTax As Single = 1.05
        Dim intAns As Integer
        Dim sngAns As Single

        sngAns = CSngSafty(vntValue)
        intAns = CLngSafty(sngAns)

        CalcTaskPrice = intAns
    End Function
    ''' <summary>
    ''' Returns the device efficiency as a fraction (stored percent / 100), or 1 when nothing is
    ''' found. The lookup runs through tbl_Hontai by MainPN. It resets to 100 for KikiFlg_N values
    ''' where IsQhi_All is 1, then reads MstHinS5 by MainPN_D where IsKityou_Ten is 1. Example:
    ''' EffectK50 of 85 at 50 Hz gives 0.85.
    ''' </summary>
    Public Function GetEffect(ByVal strHinban As String, intHontID As Short) As Single
        '品番にタスク１～３(Q9-)の効き式が設定されていない時
        Dim sngEffect As Single = 100
        Dim intKikiFlg_N As Integer = 0
        Dim blnIsData As Boolean
        Dim strMainPN As String
        Dim strMainPN_D As String = strHinban
        Dim strArrMainPN() As String = {}

        ' The early exits (blank product, plan 80 with intHontID 0) return this 1.
        GetEffect = 1

        If strHinban = ("") Then
            Exit Function
        End If

        If L_W.PlanNo = 80 Then
            If intHontID = 0 Then
                GoTo L9
            End If
        End If

        strMainPN = GetMainPN(strHinban)
        ' MainPN_D is looked up from the original input, not from strMainPN.
        strMainPN_D = GetMainPN_D(strMainPN_D)

        ' There is no OpenMstDB call here; gcmdMst is used after GetMainPN and GetMainPN_D, each
        ' of which calls it.
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strMainPN, "'", "''") & "'"
        gdbRDMst = gcmdMst.ExecuteReader
        Do Until gdbRDMst.Read() = False
            ' Any frequency other than 50 reads the 60 Hz column; a null column keeps the previous
            ' value, 100 by default.
            If L_W.Hz = 50 Then
                If IsDBNull(gdbRDMst("EffectK50")) = False Then sngEffect = gdbRDMst("EffectK50")
            Else
                If IsDBNull(gdbRDMst("EffectK60")) = False Then sngEffect = gdbRDMst("EffectK60")
            End If
            ' A missing tbl_Hontai row leaves KikiFlg_N at 0 for both tests below.
            intKikiFlg_N = gdbRDMst("KikiFlg_N")
            Exit Do
        Loop
        gdbRDMst.Close()

        '全熱セットの検索 2012/09/14
        If IsQhi_All(intKikiFlg_N) = 1 Then
            sngEffect = 100
        End If

        '給気ユニット仕様（紐付けあり）の時
        If IsKityou_Ten(intKikiFlg_N) = 1 Then
            gcmdMst.CommandText = "select * from MstHinS5 WHERE MainPN='" & Replace(strMainPN_D, "'", "''") & "'"
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then
                blnIsData = False
            Else
                blnIsData = True
                Do Until gdbRDMst.Read() = False
                    If L_W.Hz = 50 Then
                        If IsDBNull(gdbRDMst("EffectK50")) = False Then sngEffect = gdbRDMst("EffectK50")
                    Else
                        If IsDBNull(gdbRDMst("EffectK60")) = False Then sngEffect = gdbRDMst("EffectK60")
                    End If
                    Exit Do
                Loop
            End If
            gdbRDMst.Close()

            ' Fallback when no MstHinS5 row matched the whole MainPN_D: "AB/CD" is retried as
            ' MainPN "AB" with LVMainPN "/CD". A leading slash (IndexOf 0) or an empty part after
            ' the slash skips the retry.
            If strMainPN_D.IndexOf("/") > 0 Then
                'ﾀｽｸ１～３を取得するため2016/04/から対応
                strArrMainPN = strMainPN_D.Split("/")
                If blnIsData = False And strArrMainPN(1) <> ("") Then
                    gcmdMst.CommandText = "select * from MstHinS5 WHERE MainPN='" & Replace(strArrMainPN(0), "'", "''") & "' AND LVMainPN='/" & Replace(strArrMainPN(1), "'", "''") & "'"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do Until gdbRDMst.Read() = False
                        If L_W.Hz = 50 Then
                            If IsDBNull(gdbRDMst("EffectK50")) = False Then sngEffect = gdbRDMst("EffectK50")
                        Else
                            If IsDBNull(gdbRDMst("EffectK60")) = False Then sngEffect = gdbRDMst("EffectK60")
                        End If
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If
            End If

        End If

        Dim intMosP3Ichi As Short = 0
        If gintEneSheet06 = 1 Then
            intMosP3Ichi = 1
        End If

        '器具効率の除算は170台用(168)及び、170台以上の夫々の型番毎に格納されている事 2015/10/22
        GetEffect = sngEffect / 100.0!
L9:
    End Function

    ''' <summary>
    ''' TypeFlg from the first tblKikiFlg row for the flag; 0 when there is no row or the value is
    ''' null. OpenMstDB is not called, so gcnMstDatabase has to be open already.
    ''' </summary>
    Public Function GetKikiType(intKikiFlg_N As Integer) As Short
        Dim RD As OleDb.OleDbDataReader
        Dim cmd As New OleDb.OleDbCommand
        Dim intRTN As Short = 0

        GetKikiType = 0

        cmd.Connection = gcnMstDatabase
        cmd.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & intKikiFlg_N & " Order by KikiFlg_N"
        RD = cmd.ExecuteReader
        Do Until RD.Read() = False
            If IsDBNull(RD("TypeFlg")) = False Then
                intRTN = RD("TypeFlg")
            End If
            Exit Do
        Loop
        RD.Close()

        GetKikiType = intRTN

    End Function

    ''' <summary>
    ''' ShapeNo text from the first tblKikiFlg row; "" when none. Like GetKikiType, it needs
    ''' gcnMstDatabase already open.
    ''' </summary>
    Public Function GetKikiShapeNo(intKikiFlg_N As Integer) As String
        Dim RD As OleDb.OleDbDataReader
        Dim cmd As New OleDb.OleDbCommand
        Dim strRTN As String = ""

        GetKikiShapeNo = ""
        strRTN = ""

        cmd.Connection = gcnMstDatabase
        cmd.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & intKikiFlg_N & " Order by KikiFlg_N"
        RD = cmd.ExecuteReader
        Do Until RD.Read() = False
            strRTN = RD("ShapeNo").ToString
            Exit Do
        Loop
        RD.Close()

        GetKikiShapeNo = strRTN

    End Function

    ''' <summary>
    ''' Only opens the master database; neither target control is touched.
    ''' </summary>
    Public Sub SetCodeHinsyu(ByRef objTarget As Control, ByRef objTarget2 As Control)

        Call OpenMstDB()

    End Sub

    ''' <summary>
    ''' Qbase of the exact Hinban in MstHinQ9, or 0 when no row exists. Errors are skipped with
    ''' Resume Next, so a failure while converting Qbase, such as a null value, leaves the initial
    ''' 30.
    ''' </summary>
    Public Function GetQ9(ByRef strHinban As String) As Single
        Dim sngRtn As Single = 30

        Call OpenMstDB()
        On Error Resume Next
        gcmdMst.CommandText = "select * from MstHinQ9 WHERE Hinban='" & Replace(Trim(strHinban), "'", "''") & "' ORDER BY Hinban"
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
            sngRtn = 0
        Else
            gdbRDMst.Read()
            sngRtn = CSng(gdbRDMst("Qbase"))
        End If
        gdbRDMst.Close()

        On Error GoTo 0

        GetQ9 = sngRtn
    End Function
    ''' <summary>
    ''' Maps a duct display name to its short duct code; unknown names give "". Both the
    ''' direct-entry option and "none" map to "999".
    ''' </summary>
    Public Function GetDuctCodeNon(strDuctSyurui As String) As String
        'money 対応ｺｰﾄﾞ空白 2012/8/20
        Dim strRtnDuct As String = ""
        Select Case strDuctSyurui
            Case "(参考値)ｱﾙﾐﾌﾚｷｼﾌﾞﾙﾀﾞｸﾄ"
                strRtnDuct = "Y1"         'ｱﾙﾐﾌﾚｷｼﾌﾞﾙﾀﾞｸﾄA
            Case "(参考値)塩化ビニール管"
                strRtnDuct = "Z0"         '塩化ビニール管
            Case "(参考値)亜鉛メッキ鋼管"
                strRtnDuct = "Z0"           '亜鉛メッキ鋼管
            Case "(弊社)不燃ﾁｭｰﾌﾞ", "(弊社)不燃ﾁｭｰﾌﾞ(R/D=3.0)"
                strRtnDuct = "N0"
            Case "(弊社)断熱ﾁｭｰﾌﾞ", "(弊社)断熱ﾁｭｰﾌﾞ(R/D=3.0)"
                strRtnDuct = "D0"
            Case "(弊社)ﾌﾚｷﾁｭｰﾌﾞ", "(弊社)ﾌﾚｷﾁｭｰﾌﾞ(R/D=3.0)"
                strRtnDuct = "F0"
            Case "その他(λ、ζ値を直接入力)", "なし"
                strRtnDuct = "999"
        End Select
        GetDuctCodeNon = strRtnDuct
    End Function
    ''' <summary>
    ''' Returns a name string. In EcoMode 1 with customer 0 and Eigyou 0, it reads BookName from the
    ''' tblNots08 row with RecNo 1 and keeps the part before the first full-width "；". In every
    ''' other mode it returns L_W.Kenmei.
    ''' </summary>
    Public Function getNots08() As String
        '20111010追加
        Dim strBook As String = ""
        Dim lngRTN As String = ""

        getNots08 = ""
        strBook = ""
        '顧客名指定は上端位置によらず先頭行で指定.
        '標準
        If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
            '標準に顧客名は検索に行くようにする。Plan()に顧客名無し時は、tblNots08検索に切り替え、
            '「DataNo<=10」この条件は使わない,通常通り検索する.
            gcmd.CommandText = "select * from tblNots08 WHERE RecNo=1 order by RecNo"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then GoTo L99
            Do Until gdbRD.Read() = False
                ' Only the first row is read; trailing spaces are trimmed.
                strBook = RTrim(gdbRD("BookName").ToString)
                Exit Do
            Loop
L99:
            gdbRD.Close()

            If strBook <> ("") Then
                Dim strBookArr() As String = {}
                Dim lngCount As Short
                '指定文字から区切り文字を検索する.
                lngCount = SplitStringByDelimiter(strBook, strBookArr, "；")
                strBook = strBookArr(0) '戻り値上端格納文字のみを採用（戻り値格納配列の0番目.）
            End If
        Else
            strBook = L_W.Kenmei
        End If
        getNots08 = strBook

    End Function

    ''' <summary>
    ''' Rebuilds the switch list for a product. It clears the combo and reads SWType and SWHinban
    ''' from the product's tbl_Hontai row. When both are set, it lists every MstHinS3L switch of
    ''' that type except those whose getMescNew flag is 1, then adds the no-switch entry. Without a
    ''' type or switch number the list stays empty.
    ''' </summary>
    Public Sub setSWHinban_List(ByVal strHinban As String, ByRef objTarget As ComboBox)
        Dim strMainPN As String = ""
        Dim intKikiFlg_N As Integer = 0
        Dim strSWType As String = ""
        Dim strSWHinban As String = ""
        Dim intDataNo As Short = 0
        Dim intMesc As Short = 0

        objTarget.Items.Clear()
        strMainPN = GetMainPN(strHinban)
        intKikiFlg_N = GetKikiFlg_N(strHinban)


        '機器インデックスの検索
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strMainPN, "'", "''") & "' Order by MainPN"
        gdbRDMst = gcmdMst.ExecuteReader
        Do Until gdbRDMst.Read() = False
            strSWType = Trim(gdbRDMst("SWType").ToString)
            strSWHinban = Trim(gdbRDMst("SWHinban").ToString)
            Exit Do
        Loop
        gdbRDMst.Close()
        If strSWType <> ("") And strSWHinban <> ("") Then

            gcmdMst.CommandText = "select * from MstHinS3L WHERE SWType='" & Replace(strSWType, "'", "''") & "' Order by SWType,SWHinban"
            gdbRDMst = gcmdMst.ExecuteReader
            Do Until gdbRDMst.Read() = False
                ' getMescNew reads through the gcmdMstHinAuto/gdbRDMstHinAuto pair rather than
                ' gdbRDMst.
                intMesc = getMescNew(Trim(gdbRDMst("SWHinban").ToString), L_W.PlanGroupNo)
                If intMesc = 1 Then GoTo L9
                objTarget.Items.Add(Trim(gdbRDMst("SWHinban").ToString))
L9:
            Loop
            gdbRDMst.Close()

            '2017/06/05 追加
            objTarget.Items.Add(("スイッチなし"))
        End If

    End Sub

    ''' <summary>
    ''' Returns the duct method and extra-length factor for a duct type code and size. It defaults
    ''' to method 1 and factor 1.0 when the input is empty or no row matches. The listed codes are
    ''' searched as they are, A0/A1 are searched at size 900, and any other code is cut to its first
    ''' character, so "N0" is searched as "N".
    ''' </summary>
    Public Sub getDuctMethod(ByVal strDuctSyu As String _
        , ByVal intDuctSize As Short _
        , ByRef intMethod As Short _
        , ByRef sngAddLen As Single)

        Dim strKey1 As String = strDuctSyu
        Dim strKey2 As String = "tblDuct_Method"

        '見つからない場合は「1:亜鉛メッキ」として取得

        intMethod = 1

        sngAddLen = 1.0!

        If strDuctSyu = ("") Or intDuctSize = 0 Then Exit Sub

        'ダクトマスター名の先頭のアルファベットよって基本単価ファイル名を決定する
        If strKey1 = ("X0") Or strKey1 = ("X1") Or strKey1 = ("Y0") _
            Or strKey1 = ("Y1") Then
        ElseIf strKey1 = ("W0") Or strKey1 = ("X2") Or strKey1 = ("X3") _
            Or strKey1 = ("X4") Then

        ElseIf strKey1 = ("Y2") Or strKey1 = ("Y3") Then
            '20180209追加
        ElseIf strKey1 = ("Z9") Then
            '20210705追加
        ElseIf strKey1 = ("Z0") Then '020
            '中古対策 2022/11/25
        ElseIf strKey1 = ("A0") Or strKey1 = ("A1") Then '020
            '変更 2024/07/08
            intDuctSize = 900
        Else
            strKey1 = AnsiLeftB(strKey1, 1)
        End If

        Dim cmd As New OleDb.OleDbCommand
        Dim RD As OleDb.OleDbDataReader
        Dim intTableFound As Short = 0

        cmd.Connection = gcnDatabase


        ' Group 1 first looks in the local tblDuct_Method (gcnDatabase) and only falls back to the
        ' PES database, filtered by GroupNo, when nothing matches. Other groups read the SP
        ' database directly.
        If L_W.PlanGroupNo = 1 Then
            'tblDuct_Methodは「Z」ではなく「Z0」での検索だった為、該当データが見つかりませんでした。
            'このため、Z0が検索されるように「Z」を「Z0」に修正するUpdateを掛けます 2024/11/18
            cmd.CommandText = "Update " & strKey2 & " SET Syu='Z0' WHERE Syu='Z'"
            ' Runs on every group-1 call: it rewrites any Syu 'Z' rows of the local table to 'Z0'
            ' before the lookup, so a "Z0" key finds them.
            cmd.ExecuteNonQuery()
            intTableFound = 0
            cmd.CommandText = "select * from " & strKey2 & " WHERE Syu='" & Replace(strKey1, "'", "''") & "' AND Code=" & intDuctSize & " ORDER BY ID"
            RD = cmd.ExecuteReader
            If RD.HasRows = False Then
                '/*/*取込み日付 2014/08/28 存在しない場合はテーブル追加前として余長取得*/*/
                intTableFound = 1
            Else
                Do Until RD.Read() = False
                    ' Only the first row in ID order is used.
                    intMethod = RD("Method")
                    sngAddLen = RD("AddLen")
                    intTableFound = 0
                    Exit Do
                Loop
            End If
            RD.Close()

            If intTableFound = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                gcmdMstHinAuto.CommandText = "select * from " & strKey2 & " WHERE Syu='" & Replace(strKey1, "'", "''") & "' AND " & _
                                             "Code=" & intDuctSize & " AND GroupNo=" & L_W.PlanGroupNo & " ORDER BY GroupNo,ID"
                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                If gdbRDMstHinAuto.HasRows = False Then
                    '/*/*取込み日付 2014/08/28 >>追加処理（提案）存在しない場合の2回目検索時の処理 2014/09/09*/*/
                Else
                    Do Until gdbRDMstHinAuto.Read() = False
                        intMethod = gdbRDMstHinAuto("Method")
                        sngAddLen = gdbRDMstHinAuto("AddLen")
                        Exit Do
                    Loop
                End If
                gdbRDMstHinAuto.Close()
            End If

        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            gcmdMstHinAuto.CommandText = "select * from " & strKey2 & " WHERE Syu='" & Replace(strKey1, "'", "''") & "' AND " & _
                                         "Code=" & intDuctSize & " AND GroupNo=" & L_W.PlanGroupNo & " ORDER BY GroupNo,ID"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            If gdbRDMstHinAuto.HasRows = False Then
            Else
                Do Until gdbRDMstHinAuto.Read() = False
                    intMethod = gdbRDMstHinAuto("Method")
                    sngAddLen = gdbRDMstHinAuto("AddLen")
                    Exit Do
                Loop
            End If
            gdbRDMstHinAuto.Close()
        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Makes sure the per-user SpecDB.mdb has both PAC order tables, copying each missing one from
    ''' the SpecDB.mdb in the master folder. The connection is opened and closed here, and the user
    ''' file has to exist already.
    ''' </summary>
    Public Sub tblCheck_BuzaiCode()

        Dim strFileName As String = ""


        gcnMstSpec.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\SpecDB.mdb"
        gcnMstSpec.Open()

        strFileName = "tbl_PAC_Order_BuzaiCode_20"
        If TblCheckPAC(strFileName) = False Then
            Call TblImportPAC(strFileName)
        End If

        strFileName = "tbl_PAC_Order_BuzaiCode_30"
        If TblCheckPAC(strFileName) = False Then
            Call TblImportPAC(strFileName)
        End If
        gcnMstSpec.Close()
    End Sub

    ''' <summary>
    ''' True when the open gcnMstSpec database has a user table with exactly this name; column 2 of
    ''' the OLE DB schema rows is TABLE_NAME.
    ''' </summary>
    Public Function TblCheckPAC(strTableName As String) As Boolean
        Dim dtt As DataTable
        Dim drw As DataRow
        Dim blnRTN As Boolean = False

        dtt = gcnMstSpec.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables,
          New Object() {Nothing, Nothing, Nothing, "TABLE"})
        For Each drw In dtt.Rows
            If strTableName = drw(2) Then
                blnRTN = True
                Exit For
            End If
        Next

        TblCheckPAC = blnRTN
    End Function

    ''' <summary>
    ''' Copies a table with SELECT INTO from the external database named in brackets. Any error,
    ''' including a target table that already exists, returns False.
    ''' </summary>
    Private Function TblImportPAC(strTableName As String) As Boolean
        Dim cmd As New OleDb.OleDbCommand
        Dim intState As Short
        Dim strDatabase As String


        cmd.Connection = gcnMstSpec

        On Error GoTo L0
        intState = 1
        strDatabase = "[;database=" & gIni.strMstaFolder & "\" & "SpecDB.mdb" & "]."
        cmd.CommandText = "select * into " & strTableName & " from " & strDatabase & strTableName
        cmd.ExecuteNonQuery()

        TblImportPAC = True
        Exit Function

L0:
        On Error Resume Next
        TblImportPAC = False
        Exit Function

    End Function
    ''' <summary>
    ''' skyのS-23のチェックをする為、適用されるタスクがあれば1を返し該当するタスクが無ければ0を返します(KikiFlg_N)
    ''' </summary>
    ''' <param name="strHinban"></param>
    ''' <returns>1:S-23タスクが該当している 0:該当しない</returns>
    ''' <remarks></remarks>
    Public Function GetS23_Flg(strHinban As String) As Short
        Dim intRtn As Short
        Dim intKikiFlg_N As Integer

        intRtn = 0
        ' Blank input leaves the function's default result of 0.
        If Trim(strHinban) = ("") Then
            Exit Function
        End If
        ' GetKikiFlg_N calls OpenMstDB before gcmdMst is used here; a product without a master row
        ' is checked with KikiFlg_N 0.
        intKikiFlg_N = GetKikiFlg_N(strHinban)

        gcmdMst.CommandText = "select * from MstHinS23 WHERE KikiFlg_N=" & intKikiFlg_N & " ORDER BY KikiFlg_N"
        gdbRDMst = gcmdMst.ExecuteReader
        ' Any row for this KikiFlg_N is enough to return 1.
        Do Until gdbRDMst.Read() = False
            intRtn = 1
            Exit Do
        Loop
        gdbRDMst.Close()
        GetS23_Flg = intRtn
    End Function

End Module
