' Shared state and lookup routines for the planning screens: they read the code index, the product
' master MstHin0New, the group settings tables and the plan's own tables, and then fill WinForms
' controls or return single values. Most product lookups match the trimmed input against either
' Hinban or MainPN and use the first row in Hinban order. SetReadRevision fills the revision
' globals, and GetTanka and GetTanka_Kigou read them afterwards, so SetReadRevision has to run
' before any price lookup. Many routines reuse the global commands and readers gcmdMst/gdbRDMst,
' gcmd/gdbRD and gcmdMstHinAuto/gdbRDMstHinAuto, and each routine closes its reader before
' returning so the next routine can reuse the same variable.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module basSetData
    ''' <summary>
    ''' Output-selection flags loaded by ReadKankiSitei. Every field is reset to 0 first. When
    ''' tblKankiSitei has a row, all fields come from that row. When it has none, only the first
    ''' five are filled from the group settings table and the rest stay 0.
    ''' </summary>
    Public Structure KankiSitei_Data
        Dim Hyousi As Short
        Dim Sinsei As Short
        Dim Roof As Short
        Dim PQ_24h As Short
        Dim PQ_Local As Short
        Dim A3Out_H1 As Short
        Dim A3Out_H2 As Short
        Dim A3Out_H3 As Short
        Dim A3Out_H4 As Short
        Dim A3Out_H5 As Short
        Dim A3Out_H6 As Short
        Dim A3Out_K1 As Short
        Dim A3Out_K2 As Short
        Dim A3Out_K4 As Short
        Dim A3Out_K6 As Short
        Dim Localkanki As Short
        Dim LocalOut_S1 As Short
        Dim LocalOut_S2 As Short
        Dim LocalOut_S3 As Short
        Dim LocalOut_S4 As Short
        Dim LocalOut_S5 As Short
        Dim PQ_24hAgg As Short
        Dim PQ_LocalAgg As Short
        Dim PQ_LocalDel As Short
    End Structure
    ''' <summary>
    ''' The one shared instance. Each ReadKankiSitei call overwrites all of its fields.
    ''' </summary>
    Public KankiSitei_D As KankiSitei_Data
    '--- ﾘﾋﾞｼﾞｮﾝ設定
    Public gintRevision_flg As Short = 0
    ''' <summary>
    ''' Revision_flg, Revision_ini and Revision_id come from the first group settings row for
    ''' L_W.PlanGroupNo, and gdtRevision_Date is the Revision_Date of that revision id. All four are
    ''' set by SetReadRevision.
    ''' </summary>
    Public gintRevision_Ini As Short = 0
    Public gintRevision_id As Short = 0
    Public gdtRevision_Date As Date

    '定価表読込
    Public gintRevision_Ini_D As Short = 0 'ファンプランニング
    ''' <summary>
    ''' The _D values are the revision settings stored in the plan's tblMituSitei. SetReadRevision
    ''' copies the group's current revision id into gintRevision_id_D when the effective id would
    ''' otherwise be 0.
    ''' </summary>
    Public gintRevision_id_D As Short = 0 'ファンプランニング
    Public gintRevision_GroupNo As Short = 0 'ファンプランニング
    '--- 一括見積用ﾘﾋﾞｼﾞｮﾝ設定
    Public gintRevision_Ini_R As Short = 0
    ''' <summary>
    ''' The effective revision used for pricing. GetTanka and GetTanka_Kigou branch on
    ''' gintRevision_Ini_R and gintRevision_id_R and compare gdtRevision_Date_R with the product's
    ''' TDate columns.
    ''' </summary>
    Public gintRevision_id_R As Short = 0
    Public gdtRevision_Date_R As Date
    ''' <summary>
    ''' Set to 1 only when Revision_flg is 0, the stored revision id is older than the current one
    ''' and the stored Ini flag is 0. GetTanka then compares dates with &gt;= instead of &gt;, so a
    ''' revision date equal to a TDate selects that price.
    ''' </summary>
    Public gintRevision_HikakuFlg As Short = 0
    ''' <summary>
    ''' 1 while a revision comment should be shown. SetReadRevision decides this from the date row
    ''' of the effective revision and from the period and display_flg checks.
    ''' </summary>
    Public gintRevision_CommentSW As Short = 0

    ''' <summary>
    ''' GetTanka resets this to 0 on every call and sets it to 1 when the revision date falls before
    ''' TDate3 even though TDate3 is filled, which is the case where the price returned is 0.
    ''' </summary>
    Public gintTanka3_NG As Short = 0
    ''' <summary>
    ''' When set to 1, GetEffect also looks up a notch-specific efficiency in MstHinS8 for Qhi and
    ''' wall-type units.
    ''' </summary>
    Public gintEneSheet06 As Short = 0

    ''' <summary>
    ''' Base address for drawing downloads. SetPicFile appends the drawing file name directly after
    ''' it as the query value.
    ''' </summary>
    Public Const mstrURL As String = "https://drawings.example/material/?img="

    ''' <summary>
    ''' Appends the strField column of every CodeIndex row whose Code1 equals strSyu to the list, in
    ''' RecNo order, without clearing items already there. When gIni.intEcoMode is 0, rows with MESC
    ''' 1 are skipped, and for categories beginning with "KikiFlg" one specific Name is skipped as
    ''' well. In any other eco mode every row is added.
    ''' </summary>
    Public Sub SetCode(ByRef strSyu As String, ByRef strField As String, ByRef objTarget As ListBox)
        ' 概要説明　Codeインデックスマスターから値を取得し、コントロールへセットするサブルーチン
        ' 引数Aメニュー区分
        ' 引数B        区分
        ' 引数C        コントロール
        ' 戻り値
        ' 機能説明
        ' 備考

        OpenMstDB()

        gdbRDMst = CreateCommand(gcmdMst, "select * from CodeIndex WHERE Code1=? ORDER BY RecNo", strSyu).ExecuteReader
        Do While gdbRDMst.Read
            '20230703
            If gIni.intEcoMode = 0 Then
                If AnsiLeftB(strSyu, 7) = "KikiFlg" Then
                    '無圧着除外
                    If Trim(gdbRDMst("Name").ToString) = "Q-hiﾌｧﾝ A(ｱﾚﾙﾊﾞｽﾀｰ)" Then
                        Continue Do
                    End If
                End If
                '無圧着除外
                If gdbRDMst("MESC").ToString = 1 Then
                    Continue Do
                End If
            End If
            objTarget.Items.Add(gdbRDMst(strField).ToString)

        Loop
        ' Closing here frees the shared gdbRDMst for the next lookup on the same master command.
        gdbRDMst.Close()

    End Sub

    ''' <summary>
    ''' Same filtering and ordering as SetCode, but it fills a ComboBox and tests the category
    ''' prefix with Left instead of AnsiLeftB. Existing items are kept and new ones are appended.
    ''' </summary>
    Public Sub SetCodeCbo(ByRef strSyu As String, ByRef strField As String, ByRef objTarget As ComboBox)
        ' 概要説明　Codeインデックスマスターから値を取得し、コントロールへセットするサブルーチン
        ' 引数Aメニュー区分
        ' 引数B        区分
        ' 引数C        コントロール
        ' 戻り値
        ' 機能説明
        ' 備考

        OpenMstDB()

        gdbRDMst = CreateCommand(gcmdMst, "select * from CodeIndex WHERE Code1=? ORDER BY RecNo", strSyu).ExecuteReader
        Do While gdbRDMst.Read
            '20230703
            If gIni.intEcoMode = 0 Then
                If Left(strSyu, 7) = "KikiFlg" Then
                    '無圧着除外
                    If Trim(gdbRDMst("Name").ToString) = "Q-hiﾌｧﾝ A(ｱﾚﾙﾊﾞｽﾀｰ)" Then
                        Continue Do
                    End If
                End If
                '無圧着除外
                If gdbRDMst("MESC").ToString = 1 Then
                    Continue Do
                End If
            End If
            objTarget.Items.Add(gdbRDMst(strField).ToString)

        Loop
        gdbRDMst.Close()

    End Sub

    ''' <summary>
    ''' Appends every RoomName from tblRoomNew3, in SeqNumber order, to the combo box. The names
    ''' come from the user's own copy of RoomDB.mdb through a private Jet connection that is opened
    ''' and closed within this call.
    ''' </summary>
    Public Sub SetRoomName(ByRef objTarget As ComboBox)
        Dim cnnRoom As New OleDb.OleDbConnection
        Dim cmdRoom As New OleDb.OleDbCommand
        Dim strCon As String
        Dim dbRDRoom As OleDb.OleDbDataReader
        Dim intCnt As Short
        Dim strFileName As String

        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If

        strFileName = "RoomDB.mdb"

        ' The master copy is copied only when the user folder has no RoomDB.mdb yet, so an
        ' existing user copy and any rows added to it are kept.
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strFileName) = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strFileName, gIni.strUserFolder & "\" & strFileName, True)
        End If

        strFileName = gIni.strUserFolder & "\" & strFileName
        strCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\RoomDB.mdb"

        With cnnRoom
            .ConnectionString = strCon
            .Open()
        End With
        ' The Finally block closes the reader, the command and the connection whether or not the
        ' query succeeds.
        Try

        cmdRoom.Connection = cnnRoom
        cmdRoom.CommandText = "select * from tblRoomNew3 ORDER BY SeqNumber"
        dbRDRoom = cmdRoom.ExecuteReader

        If dbRDRoom.HasRows = False Then
        Else
            intCnt = objTarget.Items.Count
            Do While dbRDRoom.Read
                With objTarget
                    .Items.Add(dbRDRoom("RoomName").ToString)
                End With
                intCnt = intCnt + 1
            Loop
        End If

        Finally
            ' dbRDRoom is still Nothing if ExecuteReader threw, so the check avoids a second error
            ' inside the Finally block.
            If dbRDRoom IsNot Nothing Then dbRDRoom.Close()
            cmdRoom.Dispose()
            cnnRoom.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Returns True only when intSw is 0. Any other switch value returns False, and any runtime
    ''' error is caught by the handler, which also returns False.
    ''' </summary>
    Public Function TblImportRoomNew(ByRef intSw As Short, ByRef strTableName As String) As Boolean
        On Error GoTo LAB_ERR

        TblImportRoomNew = False

        If intSw <> 0 Then
            Exit Function
        End If

        TblImportRoomNew = True
        Exit Function
LAB_ERR:
        On Error Resume Next
        TblImportRoomNew = False

    End Function

    Public Function SetPower(ByRef strHinban As String, ByRef intHz As Short, ByRef intSw As Short) As Single
        ' 概要説明　機名品番から定格消費電力を取得し、戻し値となるサブルーチン
        ' 引数A機名品番
        ' 戻り値
        ' 機能説明
        ' 備考

        Dim sngPower As Single = 0
        Dim strSQL As String
        Dim strTable As String

        OpenMstDB()

        On Error Resume Next
        strTable = ""
        strSQL = "select * from MstHinPN50"
        ' The table name follows the global L_W.Hz, while the Hz filter in the SQL uses the intHz
        ' argument, so the two can differ.
        If (L_W.Hz = 50) Then
            strTable = "MstHinPN50"
        Else
            strTable = "MstHinPN60"
        End If

        On Error GoTo 0
        strSQL = "select * from " & strTable & " WHERE Hinban='" & VB.Trim(strHinban) & "' AND Hz=" & intHz

    End Function

    ''' <summary>
    ''' Resolves a product number to the full path of its drawing file. The first MstHin0New row, in
    ''' Hinban order, with a non-blank PicFile gives the file name. That name is looked for first in
    ''' the local picture folder, then in the web cache folder, and downloaded into the cache when
    ''' it is in neither. The result is "" when the product has no drawing, when every download
    ''' attempt fails, or when the downloaded file is empty. intPing records which source was used,
    ''' but only the path is returned.
    ''' </summary>
    Public Function SetPicFile(ByRef strHinban As String) As String
        ' 概要説明　機名品番から図面ファイル名称を取得し、戻し値となるサブルーチン
        ' 引数A機名品番
        ' 戻り値
        ' 機能説明
        ' 備考

        Dim intPing As Short
        Dim strPicFile As String
        Dim strWebFile As String
        Dim strURLFile As String
        Dim strPicFileName As String
        Dim intCnt As Short
        Dim ex As Exception

        SetPicFile = ""
        strPicFile = ""
        strWebFile = ""
        strURLFile = ""

        ' A blank product number returns "" before the master database is opened.
        If Trim(strHinban) = "" Then
            Exit Function
        End If

        Call OpenMstDB()

        gdbRDMst = CreateCommand(gcmdMst, "select * from MstHin0New WHERE (Hinban = ? OR MainPN = ?) order by Hinban", VB.Trim(strHinban), VB.Trim(strHinban)).ExecuteReader
        If gdbRDMst.HasRows = False Then
        Else
            Do While gdbRDMst.Read
                If (Trim(gdbRDMst("PicFile").ToString) <> "") Then
                    strPicFile = gdbRDMst("PicFile").ToString
                    Exit Do
                End If
            Loop
        End If

        gdbRDMst.Close()

        ' The cache folder is created up front so the download always has an existing target
        ' directory.
        If My.Computer.FileSystem.DirectoryExists(gIni.strPictWebFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strPictWebFolder)
        End If

        intPing = 0
        strPicFileName = ""

        intPing = 0
        strPicFileName = ""
        intCnt = 0

        If Trim(strPicFile) <> "" Then
            ' A file in the local picture folder takes priority over the cache and no network
            ' access happens.
            If My.Computer.FileSystem.FileExists(gIni.strPictFolder & "\" & strPicFile) = True Then
                intPing = 0
                strPicFileName = gIni.strPictFolder & "\" & strPicFile
            ElseIf My.Computer.FileSystem.FileExists(gIni.strPictWebFolder & "\" & strPicFile) = True Then
                intPing = 1
                strPicFileName = gIni.strPictWebFolder & "\" & strPicFile
            Else
                ' This allows at most two download attempts. If the first attempt fails with error
                ' number 5 while intCnt is 0, Protocol_12 runs, intCnt becomes 999, then 1, and
                ' the loop retries. A second failure raises intCnt to 2 and leaves the loop. A
                ' success, or any other error number, leaves the loop after the first attempt
                ' because intCnt is not 999.
                Do
                    intPing = 1
                    strPicFileName = gIni.strPictWebFolder & "\" & strPicFile

                    Try
                        My.Computer.Network.DownloadFile(mstrURL & strPicFile, gIni.strPictWebFolder & "\" & strPicFile)

                    Catch ex
                        ' Inside a Catch block the Err object carries the caught exception, so
                        ' only this one error number triggers the protocol change and the retry.
                        If Err.Number = 5 Then
                            If intCnt = 0 Then
                                Protocol_12()
                                intCnt = 999
                            Else
                                intCnt = intCnt + 1
                            End If
                        End If
                        intPing = 2
                        strPicFileName = ""

                    Finally
                    End Try
                    If intCnt <> 999 Then Exit Do
                    intCnt = 1
                Loop

                ' A zero-length download is deleted. Otherwise the cache-folder check would find
                ' it on the next call and return an empty file as the drawing.
                If strPicFileName <> "" Then
                    If My.Computer.FileSystem.GetFileInfo(strPicFileName).Length = 0 Then
                        My.Computer.FileSystem.DeleteFile(strPicFileName)
                        intPing = 2
                        strPicFileName = ""
                    End If
                End If
            End If
        Else
            intPing = 2
            strPicFileName = ""
        End If
        SetPicFile = strPicFileName
    End Function
    ''' <summary>
    ''' Sets the process-wide ServicePointManager protocol list to TLS 1.2 or 1.1, replacing the
    ''' previous value for every later web request in the process. Any exception is swallowed, so
    ''' the caller simply retries with whatever setting is in effect.
    ''' </summary>
    Private Sub Protocol_12()
        Try
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12 Or System.Net.SecurityProtocolType.Tls11
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Reverse lookup from a drawing file name to a product number. It takes the first MstHin0New
    ''' row, in MainPN order, whose PicFile equals the trimmed name, and returns MainPN followed by
    ''' AddPN when AddPN is not empty. For example, MainPN "P1" with AddPN "X" gives "P1X". A blank
    ''' name or no match gives "".
    ''' </summary>
    Public Function GetHinbanFromPicFile(ByRef strPicFileName As String) As String
        Dim strHinban As String
        Dim strHinban0 As String
        Dim strMainPn As String
        Dim strAddPn As String
        Dim strMainPnAdd As String

        'D0250051AB
        GetHinbanFromPicFile = ""
        strHinban = ""
        strMainPn = ""
        strAddPn = ""
        strMainPnAdd = ""
        If Trim(strPicFileName) = "" Then
            Exit Function
        End If

        Call OpenMstDB()

        gdbRDMst = CreateCommand(gcmdMst, "select * from MstHin0New WHERE PicFile = ? order by MainPN", Trim(strPicFileName)).ExecuteReader
        If gdbRDMst.HasRows = False Then
        Else
            Do While gdbRDMst.Read
                If (Trim(gdbRDMst("PicFile").ToString) <> "") Then
                    strMainPn = gdbRDMst("MainPN").ToString
                    strAddPn = gdbRDMst("AddPN").ToString
                    Exit Do
                End If
            Loop
        End If

        gdbRDMst.Close()

        If strAddPn <> "" Then
            strMainPn = strMainPn & strAddPn
        End If

        GetHinbanFromPicFile = strMainPn
    End Function

    Public Sub SetCodeDuct(ByRef strSyu As String, ByRef objTarget As System.Windows.Forms.Control, ByRef intTaPlanNo As Short)
        ' 概要説明　Codeインデックスマスターから値を取得し、コントロールへセットするサブルーチン
        ' 引数A区分コード
        ' 引数B: コントロール
        ' 戻り値
        ' 機能説明　Bu
        ' 備考

        Dim strSQL As String
        OpenMstDB()

        ' In eco mode 0 the query text adds Mesc=0, so only rows with Mesc 0 would be selected.
        ' Other modes select every row for the code.
        If gIni.intEcoMode = 0 Then
            strSQL = "select * from BuMenu WHERE Code='" & strSyu & "' AND Mesc=0 ORDER BY Hinban"
        Else
            strSQL = "select * from BuMenu WHERE Code='" & strSyu & "' ORDER BY Hinban"
        End If

    End Sub

    Public Sub SetCodeDuct2(ByRef strSyu As String, ByRef objTarget As System.Windows.Forms.Control, ByRef intDsize As Short)
        ' 概要説明　Codeインデックスマスターから値を取得し、コントロールへセットするサブルーチン
        ' 引数A区分コード
        ' 引数B: コントロール
        ' 戻り値
        ' 機能説明　Bu
        ' 備考

        Dim strSQL As String
        OpenMstDB()

        ' Same eco-mode rule as SetCodeDuct, with the extra Dsize filter taken from the numeric
        ' argument.
        If gIni.intEcoMode = 0 Then
            strSQL = "select * from BuMenu WHERE Code='" & strSyu & "' AND Dsize=" & intDsize & " AND Mesc=0 ORDER BY Hinban"
        Else
            strSQL = "select * from BuMenu WHERE Code='" & strSyu & "' AND Dsize=" & intDsize & " ORDER BY Hinban"
        End If

    End Sub

    Public Function SetCodeP1(ByRef intSyu As Short) As String
        ' 概要説明　Codeインデックスマスターからダクト材質を取得し、戻し値となるサブルーチン
        ' 引数ダクト名称
        ' 戻り値
        ' 機能説明　Bu
        ' 備考

        Dim strSQL As String

        OpenMstDB()

        ' intSyu is passed ByRef, so replacing 0 with 3 also changes the caller's variable.
        If (intSyu = 0) Then
            intSyu = 3
        End If
        SetCodeP1 = ""
        strSQL = "select * from CodeIndex WHERE Code1='DuctY' AND Code2='" & VB.Trim(Str(intSyu)) & "' ORDER BY RecNo"
    End Function

    Public Function SetCodeDp1(ByRef strSyu As String) As Short
        ' 概要説明　Codeインデックスマスターから値を取得し、コントロールへセットするサブルーチン
        ' 引数A区分コード
        ' 戻り値
        ' 機能説明　Bu
        ' 備考
        Dim strSQL As String

        OpenMstDB()

        SetCodeDp1 = 0
        strSQL = "select * from CodeIndex WHERE Code1='DuctY' AND Name='" & strSyu & "' ORDER BY RecNo"
    End Function

    ''' <summary>
    ''' Returns the BaseFu value of tblKizyun for the given Dsize, or 0 when no row matches.
    ''' sngDsize is joined into the SQL text as a string.
    ''' </summary>
    Public Function SetBaseQ(ByRef sngDsize As Single) As Single
        ' 概要説明　基準風量マスターから設計風量を取得し、戻し値となるサブルーチン
        ' 引数A機名品番
        ' 戻り値
        ' 機能説明
        ' 備考

        SetBaseQ = 0
        Call OpenMstDB()

        gcmdMst.CommandText = "select * from tblKizyun WHERE Dsize=" & sngDsize
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
            SetBaseQ = 0
        Else
            Do While gdbRDMst.Read
                ' The loop does not exit early, so when several rows share the Dsize, the last one
                ' read decides the result.
                SetBaseQ = gdbRDMst("BaseFu")
            Loop
        End If
        gdbRDMst.Close()
    End Function

    ''' <summary>
    ''' Returns Hinmei of the first MstHin0New row, in Hinban order, whose Hinban or MainPN equals
    ''' the trimmed input, or "" when none matches. It uses its own command object on gcnMstDatabase
    ''' instead of the shared gcmdMst.
    ''' </summary>
    Public Function SetHinmei(ByRef strHinban As String) As String
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader

        SetHinmei = ""
        Call OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader

        If dbRDHint0.HasRows = False Then
            SetHinmei = ""
        Else
            dbRDHint0.Read()
            SetHinmei = dbRDHint0("Hinmei").ToString
        End If

        dbRDHint0.Close()
    End Function

    ''' <summary>
    ''' Same lookup as SetHinmei, but it returns the Hinmei_L column.
    ''' </summary>
    Public Function SetHinmei_L(ByRef strHinban As String) As String
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader

        SetHinmei_L = ""
        Call OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader

        If dbRDHint0.HasRows = False Then
            SetHinmei_L = ""
        Else
            dbRDHint0.Read()
            SetHinmei_L = dbRDHint0("Hinmei_L").ToString
        End If

        dbRDHint0.Close()
    End Function

    ''' <summary>
    ''' Returns the KikiSheetFlg of the matching product converted by CIntSafty. It falls back to 9
    ''' when no row matches or when the converted value is 0.
    ''' </summary>
    Public Function getVA_Kbn(strHinban As String) As Short
        '2017/04/08
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader
        Dim intDefault As Short
        Dim intRet As Short
        intDefault = 9

        getVA_Kbn = intDefault
        intRet = intDefault
        Call OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader

        If dbRDHint0.HasRows = False Then
            intRet = intDefault
        Else
            dbRDHint0.Read()
            intRet = CIntSafty(dbRDHint0("KikiSheetFlg").ToString)
            ' Under Option Strict Off, False converts to 0 here. A stored 0, or text that
            ' CIntSafty turns into 0, therefore becomes the default 9.
            If intRet = False Then intRet = intDefault
        End If

        dbRDHint0.Close()
        getVA_Kbn = intRet
    End Function

    ''' <summary>
    ''' Returns ReleaseDate as "yyyy/MM/dd". "0000/00/00" is returned when the product is missing or
    ''' the stored text does not parse as a date under Date.TryParse's current-culture rules.
    ''' </summary>
    Public Function getReleaseDate(ByRef strHinban As String) As String
        '2017/09/01
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader
        Dim dtDate As Date
        Dim retValue As String
        Dim strTmp As String
        retValue = ""
        strTmp = ""

        Call OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader

        If dbRDHint0.HasRows = False Then
            retValue = "0000/00/00"
        Else
            dbRDHint0.Read()
            strTmp = Trim(dbRDHint0("ReleaseDate").ToString)
            If Date.TryParse(strTmp, dtDate) = False Then
                retValue = "0000/00/00"
            Else
                retValue = Format(dtDate, "yyyy/MM/dd")
            End If
        End If

        dbRDHint0.Close()

        getReleaseDate = retValue

    End Function

    ''' <summary>
    ''' Builds the production status label for a product and reports the product-end state through
    ''' intProductEnd. intProductEnd is 1 when today is past ProduceEnd, 2 when an end date is set
    ''' but not yet reached, and 0 otherwise or when the product is missing. The label is chosen in
    ''' this order: planned release with year and month while before ReleaseDate; scheduled end
    ''' while before ProduceEnd; the Check_stock text when flg_stock is 0; a new-release label up to
    ''' one month after the release month; an ended label when an end date exists; and Check_stock
    ''' otherwise.
    ''' </summary>
    Public Function getSeisanKbn(ByRef strHinban As String, Optional ByRef intProductEnd As Short = 0) As String
        '20170214 生産区分の表記を変更
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader

        Dim dtToday As Date
        Dim dtReleaseDate, dtProductEnd As Date
        Dim intRet As Short
        Dim strToday As String
        Dim strReleaseMonth, strProductEndMonth As String
        Dim strReleaseDate, strProductEnd, strCheck_stock As String
        Dim strProductEnd2 As String
        Dim intFlg_stock As Short

        strReleaseMonth = ""
        strProductEndMonth = ""
        strReleaseDate = ""
        strProductEnd = ""

        strCheck_stock = ""

        ' All dates are compared as "yyyy/MM/dd" strings, whose text order matches chronological
        ' order because the fields are fixed-width and zero-padded.
        strToday = Format(Now, "yyyy/MM/dd")
        dtToday = Format(Now, "yyyy/MM/dd")
        intRet = -1
        strProductEnd2 = ""
        intFlg_stock = 0 '20170407 flg_stockによる発売中/新発売の選択

        Call OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader

        If dbRDHint0.HasRows = False Then
            strCheck_stock = ""
            intRet = -1
        Else
            dbRDHint0.Read()
            ' Only the first matching row is read, and intRet becomes 0 to mark that a product was
            ' found.
            strCheck_stock = Trim(dbRDHint0("Check_stock").ToString)
            strReleaseDate = Trim(dbRDHint0("ReleaseDate").ToString)
            ' ReleaseDate and ProduceEnd text that is not a date is handled like an empty date.
            strProductEnd = Trim(dbRDHint0("ProduceEnd").ToString)
            '20230315 変更
            strProductEnd2 = strProductEnd

            intFlg_stock = CIntSafty(dbRDHint0("flg_stock").ToString)

            ' A missing or unparsable ReleaseDate is replaced by today's date, so the "before
            ' release" test is false, and strReleaseMonth stays empty, which blocks the
            ' new-release label.
            If strReleaseDate <> "" AndAlso Date.TryParse(strReleaseDate, dtReleaseDate) Then
                strReleaseDate = Format(dtReleaseDate, "yyyy/MM/dd")
                strReleaseMonth = strReleaseDate
            Else
                ' Under Option Strict Off the date string is converted to a Date implicitly.
                dtReleaseDate = strToday
                strReleaseDate = Format(dtReleaseDate, "yyyy/MM/dd")
                strReleaseMonth = ""
            End If

            If strProductEnd <> "" AndAlso Date.TryParse(strProductEnd, dtProductEnd) Then
                strProductEnd = Format(dtProductEnd, "yyyy/MM/dd")
                strProductEndMonth = strProductEnd
            Else
                strProductEnd2 = ""
                dtProductEnd = strToday
                strProductEnd = Format(dtProductEnd, "yyyy/MM/dd")
                strProductEndMonth = ""
            End If

            intRet = 0
        End If

        dbRDHint0.Close()

        If intRet = -1 Then
            intProductEnd = 0
            getSeisanKbn = ""
            Exit Function
        End If

        ' A missing ProduceEnd was replaced by today and strProductEnd2 cleared, so that case can
        ' only reach 0 here, never 1 or 2.
        If strToday > strProductEnd Then
            intProductEnd = 1
        Else
            If strProductEnd2 <> "" Then
                intProductEnd = 2
            Else
                intProductEnd = 0
            End If
        End If

        ' Because a missing date equals today, neither strict "<" test fires for it, and the
        ' choice falls to the flg_stock branches.
        If strToday < strReleaseDate Then
            getSeisanKbn = "発売予定(" & Format(dtReleaseDate, "yyyy") & "年" & Format(dtReleaseDate, "MMM") & "月)"
        ElseIf strToday < strProductEnd Then
            getSeisanKbn = "終了予定(" & Format(dtProductEnd, "yyyy") & "年" & Format(dtProductEnd, "MMM") & "月)"
        ElseIf intFlg_stock = 0 Then
            If strCheck_stock <> "" Then
                getSeisanKbn = strCheck_stock
            Else
                getSeisanKbn = ""
            End If
        Else
            ' The current month and the release month plus one are compared as "yyyy/MM". For
            ' example, a product released in month 3 shows the new-release label through month 4
            ' and moves on in month 5.
            If strReleaseMonth <> "" Then
                Dim strToday2 As String
                Dim strReleaseMonth2 As String
                strReleaseMonth2 = ""
                strToday2 = Format(Now, "yyyy/MM")
                strReleaseMonth2 = Format(dtReleaseDate.AddMonths(1), "yyyy/MM")
                If strToday2 <= strReleaseMonth2 Then
                    getSeisanKbn = "新発売(" & Format(dtReleaseDate, "yyyy") & "年" & Format(dtReleaseDate, "MMM") & "月)"
                    Exit Function
                End If
            End If
            If strProductEndMonth <> "" Then
                getSeisanKbn = "終了品(" & Format(dtProductEnd, "yyyy") & "年" & Format(dtProductEnd, "MMM") & "月)"
            ElseIf strCheck_stock <> "" Then
                getSeisanKbn = strCheck_stock
            Else
                getSeisanKbn = ""
            End If
        End If

    End Function

    ''' <summary>
    ''' Returns the trimmed "separately" column of the first matching product, or "" when no row
    ''' matches.
    ''' </summary>
    Public Function getSeparately(ByRef strHinban As String) As String
        '20170526
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader

        getSeparately = ""

        Call OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader

        If dbRDHint0.HasRows = False Then
            getSeparately = ""
        Else
            dbRDHint0.Read()
            getSeparately = Trim(dbRDHint0("separately").ToString)
        End If

        dbRDHint0.Close()
    End Function

    ''' <summary>
    ''' Returns the display-exclusion flag of a product for a plan group. setSWHinban_List leaves
    ''' out switch models for which this returns 1. Outside the office-equipment shortcut, the
    ''' group's settings row names a column of the mesc table, and the product's value in that
    ''' column, converted by CIntSafty, is the result. The result is 0 when the group names no
    ''' column, the column is not in mesc, or the product is not found. The selected group
    ''' connection must already be open, because this function does not open it.
    ''' </summary>
    Public Function getMescNew(ByRef strHinban As String, ByVal intPlanGroupNo As Short) As Short
        '20190829 ダクト図呼出しで利用
        Dim strMesc As String
        Dim intFlg As Short
        Dim intFlg_Office, ii, i As Short
        Dim K As Short
        Dim strCd() As String
        Dim strBin As String

        strMesc = ""
        strBin = ""
        intFlg = 0
        intFlg_Office = 0
        getMescNew = 0


        If gIni.intEcoMode = 1 Then
            If gIni.intCustomer = 0 Then
                'マーケ側では「最大号数＝35号」が選択されている時
                If intPlanGroupNo = 1 Then
                    ' In eco mode 1 with customer 0 and group 1, the result never comes from the
                    ' mesc table. It is 0 when L_W.PlanNo is above 50, otherwise the getMescOffice
                    ' value. For example, PlanNo 50 takes the getMescOffice path.
                    getMescNew = 0
                    'P-P　最大号数が50より大きければ、事務所系機器も表示する
                    If L_W.PlanNo > 50 Then
                        '何もしない
                    Else
                        'P-P　最大号数が50以下なら事務所系機器は表示しない
                        intFlg_Office = 0
                        intFlg_Office = getMescOffice(strHinban, intPlanGroupNo)
                        getMescNew = intFlg_Office
                    End If
                    Exit Function
                End If
            End If
        End If

        'MescOffice対象外機器

        If intPlanGroupNo = 1 Then
            ' Group 1 reads from the PES group database and every other group from the SP group
            ' database.
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & intPlanGroupNo & " Order by GroupNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        Do While gdbRDMstHinAuto.Read
            strMesc = Trim(gdbRDMstHinAuto("mesc").ToString)
            Exit Do
        Loop
        gdbRDMstHinAuto.Close()
        If strMesc = "" Then
            getMescNew = 0
            Exit Function
        End If

        ' Selecting all of mesc is used here only to read its column names. This confirms that
        ' strMesc exists before it is used as a column name below, where reading a missing column
        ' would raise an error.
        gcmdMstHinAuto.CommandText = "select * from mesc"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        intFlg = 0
        For ii = 0 To gdbRDMstHinAuto.FieldCount - 1
            If gdbRDMstHinAuto.GetName(ii) = strMesc Then
                intFlg = 1
                Exit For
            End If
        Next
        gdbRDMstHinAuto.Close()

        If intFlg = 0 Then
            getMescNew = 0
            Exit Function
        End If

        gdbRDMstHinAuto = CreateCommand(gcmdMstHinAuto, "select * from mesc WHERE (Hinban=? OR MainPN=?) order by Hinban", Trim(strHinban), Trim(strHinban)).ExecuteReader
        If gdbRDMstHinAuto.HasRows = False Then
            getMescNew = 0
        Else
            gdbRDMstHinAuto.Read()
            ' The group-specific column is read by name from the first product row in Hinban
            ' order.
            strBin = gdbRDMstHinAuto(strMesc).ToString
            getMescNew = CIntSafty(strBin)

        End If
        gdbRDMstHinAuto.Close()
    End Function

    ''' <summary>
    ''' Returns the office-equipment flag for group 1 and 0 for any other group. The product's
    ''' KikiFlg_N selects a mesc_office row. From that row, flg_simple is read when L_W.PlanNo is
    ''' below 50 and flg_free otherwise. For example, PlanNo 50 reads flg_free, while PlanNo 49
    ''' reads flg_simple. With no matching row the result is 0.
    ''' </summary>
    Public Function getMescOffice(ByRef strHinban As String, ByVal intPlanGroupNo As Short) As Short
        '20190828 ダクト図呼出し用
        'フリーサイズの時M
        'セパレートタイプのとき簡易ベース
        '1号機のみに条件(簡易ベース対象の室内機)を付加していたが、20190927より簡易ベース対象室内機以外はすべて非表示に変更
        Dim KikiFlg_N As Integer
        Dim flgMesc As String
        Dim intRet As Short

        getMescOffice = 0
        KikiFlg_N = 0
        flgMesc = ""
        intRet = 0

        If intPlanGroupNo <> 1 Then Exit Function

        KikiFlg_N = GetKikiFlg_N(strHinban)

        '簡易ベース対象の室内機
        '20221221 Befor:tblFlugMesc_Office       After:mesc_office
        '利用db:gcnMstHinAutoPESDatabase
        gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        gcmdMstHinAuto.CommandText = "select * from mesc_office WHERE KikiFlg_N=" & KikiFlg_N & " order by KikiFlg_N"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        If gdbRDMstHinAuto.HasRows = False Then
            getMescOffice = 0
        Else
            gdbRDMstHinAuto.Read()
            'P-P 最大号数が50以下なら事務所系機器は表示しない
            '20220210 P-P
            intRet = L_W.PlanNo
            If intRet < 50 Then
                flgMesc = "flg_simple"
            Else
                flgMesc = "flg_free"
            End If
            '20220210 P-P
            intRet = CIntSafty(gdbRDMstHinAuto(flgMesc).ToString)
            getMescOffice = intRet
        End If
        gdbRDMstHinAuto.Close()
        Exit Function

    End Function

    ''' <summary>
    ''' Returns the product's NoEstimate value converted by CIntSafty, or 0 when no row matches.
    ''' </summary>
    Public Function GetNoEstimate(ByRef strHinban As String) As Short
        '20171130
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader

        GetNoEstimate = 0

        Call OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader

        If dbRDHint0.HasRows = False Then
            GetNoEstimate = 0
        Else
            dbRDHint0.Read()
            GetNoEstimate = CIntSafty(dbRDHint0("NoEstimate").ToString)

        End If

        dbRDHint0.Close()
    End Function

    ''' <summary>
    ''' Returns the product's NoHinban value converted by CIntSafty, or 0 when no row matches.
    ''' </summary>
    Public Function GetNoHinban(ByRef strHinban As String) As Short
        '20190311 フリー設定
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader

        GetNoHinban = 0

        Call OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader

        If dbRDHint0.HasRows = False Then
            GetNoHinban = 0
        Else
            dbRDHint0.Read()
            GetNoHinban = CIntSafty(dbRDHint0("NoHinban").ToString)

        End If

        dbRDHint0.Close()
    End Function
    ''' <summary>
    ''' Returns the Hinban_P column of the first matching product, or "" when none matches.
    ''' </summary>
    Public Function GetHinban_P(ByRef strHinban As String) As String
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader

        GetHinban_P = ""

        Call OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader

        If dbRDHint0.HasRows = False Then
            GetHinban_P = ""
        Else
            dbRDHint0.Read()
            GetHinban_P = dbRDHint0("Hinban_P").ToString

        End If

        dbRDHint0.Close()

    End Function

    ''' <summary>
    ''' Decides the effective price revision and whether to show a revision comment, and stores the
    ''' results in the module's revision globals for GetTanka and GetTanka_Kigou. It combines three
    ''' inputs: the group's current settings, the revision stored in the plan (tblMituSitei), and
    ''' intNewFlg, which is 1 for a new plan. The master query relies on gcmdMst already being bound
    ''' to an open master connection, because this routine does not call OpenMstDB.
    ''' </summary>
    Public Sub SetReadRevision(ByVal intNewFlg As Short)
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader
        Dim strRev_Flg As String
        Dim strRev_Ini As String
        Dim strRev_id As String
        Dim strHantei As String
        Dim dtTimeFrom As Date     '夏、冬の開始日
        Dim strTime1, strTime2 As String
        Dim objCultureInfo As System.Globalization.CultureInfo
        Dim datTime As Date
        Dim intFlg_HinbanAuth As Short
        Dim intFlgR As Short
        Dim strRR As String
        Dim strSW As String
        Dim strLL As String

        ' Both group databases are opened because the one to read is chosen by L_W.PlanGroupNo.
        ' Both are closed again after the single read below.
        OpenAutoPESDB()
        OpenAutoSPDB()

        '***** 品番登録における【ﾘﾋﾞｼﾞｮﾝ更新時の表示設定】を読み込み
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        ' Only the first row is used. When the group has no row, the three globals keep their
        ' earlier values.
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        Do While gdbRDMstHinAuto.Read
            strRev_Flg = gdbRDMstHinAuto("Revision_flg").ToString
            gintRevision_flg = CIntSafty(strRev_Flg)
            strRev_Ini = gdbRDMstHinAuto("Revision_ini").ToString
            gintRevision_Ini = CIntSafty(strRev_Ini)
            strRev_id = gdbRDMstHinAuto("Revision_id").ToString
            gintRevision_id = CIntSafty(strRev_id)
            Exit Do
        Loop

        gdbRDMstHinAuto.Close()
        ' Both group connections are closed here, so later routines that use gcmdMstHinAuto have
        ' to open them again.
        If gcnMstHinAutoPESDatabase.State = ConnectionState.Open Then gcnMstHinAutoPESDatabase.Close()
        If gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then gcnMstHinAutoSPDatabase.Close()

        '***** 改定日付の設定 *****
        gcmdMst.CommandText = "select * from tbl_Price_Revision_Date WHERE Revision_id=" & gintRevision_id & " ORDER BY Revision_id"
        ' The date of the current revision id. If there is no row, gdtRevision_Date is left as it
        ' was.
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read
            gdtRevision_Date = gdbRDMst("Revision_Date")
            Exit Do
        Loop
        gdbRDMst.Close()

        '***** 定価表軸読込　後の処理*****
        gcmd.CommandText = "select * from tblMituSitei"
        ' The plan's stored revision. If the table is empty, the net result is Ini_D 1, id_D 0 and
        ' GroupNo 0, because the second assignment overwrites the id.
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            gintRevision_Ini_D = 1
            gintRevision_id_D = 1
            gintRevision_id_D = 0
            gintRevision_GroupNo = 0
        Else
            Do While gdbRD.Read
                strRev_Ini = gdbRD("Revision_Ini").ToString
                If CIntSafty(strRev_Ini) = 1 Then
                    gintRevision_Ini_D = 1
                Else
                    gintRevision_Ini_D = 0
                End If
                strRev_id = gdbRD("Revision_id").ToString
                gintRevision_id_D = CIntSafty(strRev_id)

                strRev_Ini = gdbRD("PlanGroupNo").ToString
                gintRevision_GroupNo = CIntSafty(strRev_Ini)
                Exit Do
            Loop
        End If
        gdbRD.Close()

        ' The effective revision starts as the stored one. A new plan (intNewFlg 1) instead takes
        ' Ini 0 and the group's current id.
        gintRevision_Ini_R = gintRevision_Ini_D

        gintRevision_id_R = gintRevision_id_D
        If intNewFlg = 1 Then
            gintRevision_Ini_R = 0
            gintRevision_id_R = gintRevision_id

        End If
        ' An effective id of 0 means no revision was stored, so the group's current Ini and id are
        ' used, and id_D is also set to the current id.
        If gintRevision_id_R = 0 Then
            gintRevision_Ini_R = gintRevision_Ini
            gintRevision_id_R = gintRevision_id
            gintRevision_id_D = gintRevision_id

        End If
        gintRevision_HikakuFlg = 0
        ' When Revision_flg is 0 and the stored id is older than the current one, the stored id
        ' wins even for a new plan. For example, stored 3 and current 5 give id_R 3, and HikakuFlg
        ' 1 when the stored Ini is 0.
        If gintRevision_flg = 0 Then
            If gintRevision_id_D < gintRevision_id Then
                gintRevision_id_R = gintRevision_id_D
                If gintRevision_Ini_D = 0 Then
                    gintRevision_HikakuFlg = 1

                End If
            End If
        End If
        gintRevision_CommentSW = 0
        ' The comment switch is turned on only when the effective revision has a date row. Only
        ' the first row is processed.
        gcmdMst.CommandText = "select * from tbl_Price_Revision_Date WHERE Revision_id=" & gintRevision_id_R & " ORDER BY Revision_id"
        gdbRDMst = gcmdMst.ExecuteReader
        Do While gdbRDMst.Read
            gdtRevision_Date_R = gdbRDMst("Revision_Date")
            datTime = gdbRDMst("Display_Period")
            gintRevision_CommentSW = 1
            ' The period check applies only when the effective revision is the current one and
            ' Ini_R is 0. The comment goes off once today's date is after Display_Period.
            If gintRevision_flg = 0 Then
                If gintRevision_id_R = gintRevision_id Then
                    If gintRevision_Ini_R = 0 Then
                        ' '2023/02/16 文字列を比較してて事故ると以下の短期キャンペーンの期間含めて1日早く解除されるので
                        ' 年月日だけ取り出して判定するようにします。
                        strRR = Format(Now, "yyyy/MM/dd")
                        strSW = Format(datTime, "yyyy/MM/dd")
                        ' A ja-JP culture with the Gregorian calendar makes "yyyy" the western
                        ' year. Only year, month and day are compared, so the comment stays on for
                        ' the whole last day of the period.
                        objCultureInfo = System.Globalization.CultureInfo.CreateSpecificCulture("ja-JP")
                        objCultureInfo.DateTimeFormat.Calendar = New System.Globalization.GregorianCalendar()
                        strRR = String.Format(objCultureInfo, "{0:yyyy/MM/dd}", Now)
                        strSW = String.Format(objCultureInfo, "{0:yyyy/MM/dd}", datTime)
                        If strRR > strSW Then
                            gintRevision_CommentSW = 0
                        End If

                    End If

                End If

            Else
                If gintRevision_id_R = gintRevision_id Then
                    If gintRevision_Ini_R = 0 Then
                        strRev_Flg = gdbRDMst("display_flg").ToString
                        intFlgR = CIntSafty(strRev_Flg)

                        ' With a non-zero Revision_flg, display_flg 2 turns the comment off from
                        ' the revision date onward. Value 1 and any other value leave it on.
                        Select Case intFlgR
                            Case 1
                            Case 2
                                strRR = Format(Now, "yyyy/MM/dd")
                                strLL = Format(gdtRevision_Date_R, "yyyy/MM/dd")
                                objCultureInfo = System.Globalization.CultureInfo.CreateSpecificCulture("ja-JP")
                                objCultureInfo.DateTimeFormat.Calendar = New System.Globalization.GregorianCalendar()
                                strRR = String.Format(objCultureInfo, "{0:yyyy/MM/dd}", Now)
                                strLL = String.Format(objCultureInfo, "{0:yyyy/MM/dd}", gdtRevision_Date_R)
                                If strRR >= strLL Then
                                    gintRevision_CommentSW = 0
                                End If
                                Exit Do
                        End Select
                    End If
                End If
            End If
            Exit Do
        Loop
        gdbRDMst.Close()
    End Sub

    ''' <summary>
    ''' Returns the list price of a product for the effective revision. With Ini_R 0 and the current
    ''' revision id, Tanka1 is used directly. Otherwise the revision date is compared with TDate1,
    ''' then TDate2, then TDate3: the first date it reaches selects Tanka1, Tanka2 or Tanka3. An
    ''' empty next date keeps the previous price, and a revision before a filled TDate3 gives 0 and
    ''' sets gintTanka3_NG. The result is 0 when no product matches or Ini_R is neither 0 nor 1.
    ''' Under Option Strict Off the dates are compared late-bound.
    ''' </summary>
    Public Function GetTanka(ByRef strHinban As String) As Long
        '   読込　定価表

        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader
        Dim strTanka As String
        Dim lngTanka As Integer
        Dim intFlg_HinbanAuth As Short
        Dim intFlgR As Short

        OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        ' The flag is reset on every call, so it describes only the most recent lookup.
        gintTanka3_NG = 0
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) ORDER BY Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader
        If dbRDHint0.HasRows = False Then
            GetTanka = 0
        Else
            dbRDHint0.Read()
            Select Case gintRevision_Ini_R
                Case 0
                    ' The current revision uses Tanka1 with no date check.
                    If gintRevision_id_R = gintRevision_id Then
                        strTanka = dbRDHint0("Tanka1").ToString
                        lngTanka = CLngSafty(strTanka)
                    Else
                        ' HikakuFlg 1 counts a revision date equal to a TDate as reached (>=). For
                        ' example, a revision date equal to TDate2, but before TDate1, returns
                        ' Tanka2. With HikakuFlg 0 the same date fails the strict > test and falls
                        ' through to the TDate3 checks.
                        If gintRevision_HikakuFlg = 1 Then
                            If gdtRevision_Date_R >= dbRDHint0("TDate1") Then
                                strTanka = dbRDHint0("Tanka1").ToString
                                lngTanka = CLngSafty(strTanka)
                            Else
                                If VB.IsDBNull(dbRDHint0("TDate2")) = True Then
                                    strTanka = dbRDHint0("Tanka1").ToString
                                    lngTanka = CLngSafty(strTanka)
                                Else
                                    If gdtRevision_Date_R >= dbRDHint0("TDate2") Then
                                        strTanka = dbRDHint0("Tanka2").ToString
                                        lngTanka = CLngSafty(strTanka)
                                    Else
                                        If VB.IsDBNull(dbRDHint0("TDate3")) = True Then
                                            strTanka = dbRDHint0("Tanka2").ToString
                                            lngTanka = CLngSafty(strTanka)
                                        Else
                                            If gdtRevision_Date_R >= dbRDHint0("TDate3") Then
                                                strTanka = dbRDHint0("Tanka3").ToString
                                                lngTanka = CLngSafty(strTanka)
                                            Else
                                                ' The revision date is before every filled TDate, so
                                                ' no price applies. The 0 result is marked for the
                                                ' caller through gintTanka3_NG.
                                                lngTanka = 0
                                                '用紙空00
                                                '20170620 313E NG
                                                'KL-WKWHA80Q
                                                'GHXNZ02
                                                gintTanka3_NG = 1

                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Else
                            ' Same cascade as above, but with strict > comparisons, so a revision
                            ' date equal to a TDate does not select that price.
                            If gdtRevision_Date_R > dbRDHint0("TDate1") Then
                                strTanka = dbRDHint0("Tanka1").ToString
                                lngTanka = CLngSafty(strTanka)
                            Else
                                If VB.IsDBNull(dbRDHint0("TDate2")) = True Then
                                    strTanka = dbRDHint0("Tanka1").ToString
                                    lngTanka = CLngSafty(strTanka)
                                Else
                                    If gdtRevision_Date_R > dbRDHint0("TDate2") Then
                                        strTanka = dbRDHint0("Tanka2").ToString
                                        lngTanka = CLngSafty(strTanka)
                                    Else
                                        If VB.IsDBNull(dbRDHint0("TDate3")) = True Then
                                            strTanka = dbRDHint0("Tanka2").ToString
                                            lngTanka = CLngSafty(strTanka)
                                        Else
                                            If gdtRevision_Date_R > dbRDHint0("TDate3") Then
                                                strTanka = dbRDHint0("Tanka3").ToString
                                                lngTanka = CLngSafty(strTanka)
                                            Else
                                                lngTanka = 0
                                                '用紙空00
                                                gintTanka3_NG = 1
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                ' An Ini_R of 1 always uses the date cascade, even for the current revision id,
                ' with the same >= or > choice driven by HikakuFlg.
                Case 1
                    If gintRevision_HikakuFlg = 1 Then
                        If gdtRevision_Date_R >= dbRDHint0("TDate1") Then
                            strTanka = dbRDHint0("Tanka1").ToString
                            lngTanka = CLngSafty(strTanka)
                        Else
                            If VB.IsDBNull(dbRDHint0("TDate2")) = True Then
                                strTanka = dbRDHint0("Tanka1").ToString
                                lngTanka = CLngSafty(strTanka)
                            Else
                                If gdtRevision_Date_R >= dbRDHint0("TDate2") Then
                                    strTanka = dbRDHint0("Tanka2").ToString
                                    lngTanka = CLngSafty(strTanka)
                                Else
                                    If VB.IsDBNull(dbRDHint0("TDate3")) = True Then
                                        strTanka = dbRDHint0("Tanka2").ToString
                                        lngTanka = CLngSafty(strTanka)
                                    Else
                                        If gdtRevision_Date_R >= dbRDHint0("TDate3") Then
                                            strTanka = dbRDHint0("Tanka3").ToString
                                            lngTanka = CLngSafty(strTanka)
                                        Else
                                            lngTanka = 0
                                            '用紙空00
                                            gintTanka3_NG = 1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Else
                        If gdtRevision_Date_R > dbRDHint0("TDate1") Then
                            strTanka = dbRDHint0("Tanka1").ToString
                            lngTanka = CLngSafty(strTanka)
                        Else
                            If VB.IsDBNull(dbRDHint0("TDate2")) = True Then
                                strTanka = dbRDHint0("Tanka1").ToString
                                lngTanka = CLngSafty(strTanka)
                            Else
                                If gdtRevision_Date_R > dbRDHint0("TDate2") Then
                                    strTanka = dbRDHint0("Tanka2").ToString
                                    lngTanka = CLngSafty(strTanka)
                                Else
                                    If VB.IsDBNull(dbRDHint0("TDate3")) = True Then
                                        strTanka = dbRDHint0("Tanka2").ToString
                                        lngTanka = CLngSafty(strTanka)
                                    Else
                                        If gdtRevision_Date_R > dbRDHint0("TDate3") Then
                                            strTanka = dbRDHint0("Tanka3").ToString
                                            lngTanka = CLngSafty(strTanka)
                                        Else
                                            lngTanka = 0
                                            '用紙空00
                                            gintTanka3_NG = 1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
            End Select
        End If

        dbRDHint0.Close()
        GetTanka = lngTanka

    End Function

    ''' <summary>
    ''' Returns 1 to mark a product's price as tied to the effective revision, otherwise 0. With
    ''' Ini_R 0 and revision id 1, the mark needs the revision date to be on or after TDate1. For
    ''' any other id, the revision date must equal TDate1 exactly. Ini_R 1, any other Ini_R value,
    ''' and a missing product give 0.
    ''' </summary>
    Public Function GetTanka_Kigou(ByRef strHinban As String) As Short
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader
        Dim lngTanka As Integer
        Dim intFlg_HinbanAuth As Short
        Dim intRet As Short

        lngTanka = 0
        GetTanka_Kigou = 0

        OpenMstDB()


        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) ORDER BY Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader
        If dbRDHint0.HasRows = False Then
            lngTanka = 0
            GetTanka_Kigou = 0
        Else
            dbRDHint0.Read()
            Select Case gintRevision_Ini_R
                Case 0
                    If gintRevision_id_R = 1 Then
                        If gdtRevision_Date_R >= dbRDHint0("TDate1") Then
                            GetTanka_Kigou = 1
                        Else
                            GetTanka_Kigou = 0
                        End If
                    Else

                        If gdtRevision_Date_R = dbRDHint0("TDate1") Then
                            GetTanka_Kigou = 1
                        Else
                            GetTanka_Kigou = 0
                        End If
                    End If
                Case 1
                    GetTanka_Kigou = 0
            End Select
        End If

        dbRDHint0.Close()

    End Function

    ''' <summary>
    ''' Fills both outputs in one call. Because it calls GetTanka, it also resets or sets
    ''' gintTanka3_NG as a side effect.
    ''' </summary>
    Public Sub SetHinmeiTanka(ByRef strHinban As String, ByRef lngTanka As Integer, ByRef strHinmei As String)

        lngTanka = GetTanka(strHinban)
        strHinmei = SetHinmei(strHinban)
    End Sub

    ''' <summary>
    ''' Returns the product's KikiFlg_N converted by CLngSafty, or 0 when no row matches.
    ''' getMescOffice and setSWHinban_List use it to classify the unit.
    ''' </summary>
    Public Function GetKikiFlg_N(ByRef strHinban As String) As Integer
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader

        GetKikiFlg_N = 0
        Call OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader

        If dbRDHint0.HasRows = False Then
            GetKikiFlg_N = 0
        Else
            dbRDHint0.Read()
            GetKikiFlg_N = CLngSafty(dbRDHint0("KikiFlg_N").ToString)

        End If

        dbRDHint0.Close()
    End Function

    ''' <summary>
    ''' Returns the MainPN of the first row matched by Hinban or MainPN, or "" when none matches.
    ''' GetEffect and setSWHinban_List use it to reach tbl_Hontai.
    ''' </summary>
    Public Function GetMainPN(ByRef strHinban As String) As String
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader

        GetMainPN = ""
        Call OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader

        If dbRDHint0.HasRows = False Then
            GetMainPN = ""
        Else

            dbRDHint0.Read()
            GetMainPN = dbRDHint0("MainPN").ToString

        End If

        dbRDHint0.Close()
    End Function

    ''' <summary>
    ''' Returns the addPN column of the first matching product, or "" when none matches.
    ''' </summary>
    Public Function Get_addPN(ByRef strHinban As String) As String
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader

        Get_addPN = ""
        Call OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader

        If dbRDHint0.HasRows = False Then
            Get_addPN = ""
        Else

            dbRDHint0.Read()
            Get_addPN = dbRDHint0("addPN").ToString

        End If

        dbRDHint0.Close()
    End Function

    ''' <summary>
    ''' Returns the MainPN_D column of the first matching product. GetEffect uses it as the key into
    ''' MstHinS5 and MstHinS8.
    ''' </summary>
    Public Function GetMainPN_D(ByRef strHinban As String) As String
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader

        GetMainPN_D = ""
        Call OpenMstDB()

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase
        cmHin.CommandText = "select * from MstHin0New WHERE (Hinban=? OR MainPN=?) order by Hinban"
        cmHin.Parameters.AddWithValue("@Hinban", Trim(strHinban))
        cmHin.Parameters.AddWithValue("@MainPN", Trim(strHinban))
        dbRDHint0 = cmHin.ExecuteReader

        If dbRDHint0.HasRows = False Then
            GetMainPN_D = ""
        Else
            dbRDHint0.Read()
            GetMainPN_D = dbRDHint0("MainPN_D").ToString
        End If

        dbRDHint0.Close()

    End Function

    ''' <summary>
    ''' Converts the value with CSngSafty and writes the text back into the ByRef argument, so the
    ''' caller's object ends up holding a String. When gIni.intTaxFlg is 0, the value is multiplied
    ''' by 1 + L_W.ConsTax/100 and formatted to a whole number. For example, 999 at a rate of 10
    ''' gives 1098.9, which becomes 1099. Any other tax flag returns the value without tax,
    ''' converted through CLngSafty.
    ''' </summary>
    Public Function CalcTaskPrice(ByRef vntValue As Object) As Integer
        Dim sngTaxRate As Single
        Dim sngTask As Single
        Dim strValue As String

        Dim lngTax As Integer
        sngTaxRate = 1.05

        strValue = vntValue
        sngTask = CSngSafty(strValue)

        vntValue = strValue

        sngTask = sngTask

        If gIni.intTaxFlg = 0 Then
            sngTaxRate = 1 + (L_W.ConsTax / 100)
            sngTask = sngTask * sngTaxRate
            strValue = Format(sngTask, "0")
            lngTax = CLngSafty(strValue)
        Else
            strValue = sngTask
            lngTax = CLngSafty(strValue)
            sngTask = CSng(strValue)
        End If


        CalcTaskPrice = lngTax
    End Function

    ''' <summary>
    ''' Fills the first three slots of strPicFile with drawing paths, so the array must have at
    ''' least three elements. Slot 0 is for the main unit from tblHinban. Slot 1 is for the tblBuzai
    ''' part with Syu 1. Slot 2 is for any other part with daisu above 0. Each is resolved by
    ''' SetPicFile and may trigger a download. A slot stays "" when there is no product number.
    ''' </summary>
    Public Sub GetPicFile(ByRef lngRoomID As Integer, ByRef intRoomIDSub As Short, ByRef strPicFile() As String, ByVal intKikiType As Short)

        Dim strHinban As String
        Dim strHinban_B, strHinban_B2 As String

        strHinban = ""
        strHinban_B = ""
        strHinban_B2 = ""
        strPicFile(0) = ""
        strPicFile(1) = ""
        strPicFile(2) = ""

        gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & CStr(lngRoomID) & " AND RoomIDSub=" & intRoomIDSub & " AND KikiType=" & intKikiType & " order by RoomID,RoomIDSub"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            ' The loop keeps overwriting, so the last matching row decides the product number.
            Do While gdbRD.Read
                strHinban = gdbRD("Hinban").ToString
            Loop
        End If
        gdbRD.Close()

        gcmd.CommandText = "select * from tblBuzai  WHERE RoomID=" & CStr(lngRoomID) & " AND RoomIDSub=" & intRoomIDSub & " AND KikiType=" & intKikiType & " order by RoomID,RoomIDSub"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read
                ' In both loops the last row of each kind wins. Rows other than Syu 1 are used
                ' only when their quantity converts to more than 0.
                If gdbRD("Syu") = 1 Then
                    strHinban_B = gdbRD("HinbanB").ToString
                Else
                    If CIntSafty(gdbRD("daisu")) > 0 Then
                        strHinban_B2 = gdbRD("HinbanB").ToString
                    End If

                End If
            Loop
        End If
        gdbRD.Close()

        If strHinban <> "" Then
            strPicFile(0) = SetPicFile(strHinban)
        End If

        If strHinban_B <> "" Then
            strPicFile(1) = SetPicFile(strHinban_B)
        End If

        If strHinban_B2 <> "" Then
            strPicFile(2) = SetPicFile(strHinban_B2)
        End If

    End Sub

    ''' <summary>
    ''' Returns an efficiency factor between the stored percentage and 1. It is 1.0 for a blank
    ''' product number or intHontID 0. Otherwise it starts from 100 and overlays EffectK50 or
    ''' EffectK60, chosen by L_W.Hz, from tbl_Hontai. Qhi units are reset to 100, ceiling units may
    ''' take a MstHinS5 value, and with gintEneSheet06 set, Qhi and wall units may take a notch
    ''' value from MstHinS8. The final percentage is divided by 100, so a stored 85 returns 0.85.
    ''' </summary>
    Public Function GetEffect(strHinban As String, intHontID As Short) As Single
        Dim intQhi As Short
        Dim intKityou_Ten As Short
        Dim intKityou_Kabe As Short
        Dim intKityou_Ten_Kabe As Short
        Dim flgFind As Boolean
        Dim sngRet As Single
        Dim intKikiFlg_N As Integer
        Dim i As Short

        GetEffect = 1.0
        sngRet = 100.0
        intKikiFlg_N = 0

        If strHinban = "" Then Exit Function

        Dim HinbanMainPN As String
        Dim MainPN_D As String
        Dim MainPN_k() As String
        Dim intNotch As Short
        Dim i_gridSystem2 As Short

        'Qﾋｰﾄの場合は除く
        If intHontID = 0 Then Exit Function

        ' tbl_Hontai is keyed by the product's MainPN, while the MstHinS5 and MstHinS8 lookups use
        ' MainPN_D.
        HinbanMainPN = GetMainPN(strHinban)
        MainPN_D = strHinban

        MainPN_D = GetMainPN_D(MainPN_D)
        gdbRDMst = CreateCommand(gcmdMst, "select * from tbl_Hontai WHERE MainPN=?", HinbanMainPN).ExecuteReader
        Do While gdbRDMst.Read
            If L_W.Hz = 50 Then
                If Not IsDBNull(gdbRDMst("EffectK50")) Then sngRet = gdbRDMst("EffectK50")
            Else
                If Not IsDBNull(gdbRDMst("EffectK60")) Then sngRet = gdbRDMst("EffectK60")
            End If
            intKikiFlg_N = gdbRDMst("KikiFlg_N")
            Exit Do
        Loop
        gdbRDMst.Close()
        ' Qhi units ignore the tbl_Hontai value and use 100. The notch step further down can still
        ' replace it.
        If IsQhi_All(intKikiFlg_N) = 1 Then
            sngRet = 100
        End If

        If IsKityou_Ten(intKikiFlg_N) = 1 Then
            gdbRDMst = CreateCommand(gcmdMst, "select * from MstHinS5 WHERE MainPN=?", MainPN_D).ExecuteReader
            If gdbRDMst.HasRows = False Then
                flgFind = False
                ' The jump skips reading but still reaches the Close below, and it leaves flgFind
                ' False so that the split-key retry runs.
                GoTo LAB_GetEff
            End If

            flgFind = True

            Do While gdbRDMst.Read
                If L_W.Hz = 50 Then
                    If Not IsDBNull(gdbRDMst("EffectK50")) Then sngRet = gdbRDMst("EffectK50")
                Else
                    If Not IsDBNull(gdbRDMst("EffectK60")) Then sngRet = gdbRDMst("EffectK60")
                End If
                Exit Do
            Loop
LAB_GetEff:
            gdbRDMst.Close()
            ' The retry runs only when MainPN_D contains a "/" after its first character and the
            ' direct lookup found nothing. For example, "P/Q" is searched as MainPN "P" with
            ' LVMainPN "/Q". A trailing slash leaves the second part empty and skips the retry.
            If MainPN_D.IndexOf("/") > 0 Then
                MainPN_k = MainPN_D.Split("/")
                If flgFind = False And MainPN_k(1) <> "" Then
                    gdbRDMst = CreateCommand(gcmdMst, "select * from MstHinS5 WHERE MainPN=? AND LVMainPN=?", MainPN_k(0), "/" & MainPN_k(1)).ExecuteReader
                    Do While gdbRDMst.Read
                        If L_W.Hz = 50 Then
                            If Not IsDBNull(gdbRDMst("EffectK50")) Then sngRet = gdbRDMst("EffectK50")
                        Else
                            If Not IsDBNull(gdbRDMst("EffectK60")) Then sngRet = gdbRDMst("EffectK60")
                        End If
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If
            End If
        End If

        intNotch = 0
        ' The notch-specific lookup runs only when gintEneSheet06 is 1.
        If gintEneSheet06 = 1 Then intNotch = 1

        If intNotch = 1 Then
            intQhi = 0
            intKityou_Kabe = 0
            intKityou_Ten = 0
            intKityou_Ten_Kabe = 0

            intQhi = IsQhi_All(intKikiFlg_N)
            intKityou_Kabe = IsKityou_Kabe(intKikiFlg_N)
            intKityou_Ten = 0
            intKityou_Ten_Kabe = 0

            Dim notchValue As Short
            notchValue = 0
            Dim i_gridSystem2_Target As Integer
            i_gridSystem2_Target = 0

            If intQhi = 1 Or intKityou_Kabe = 1 Then
                ' The notch comes from column 17 of the frmMain.flexSystem2 row found for this
                ' intHontID. When no row is found, or the cell holds 0, notch 1 is used.
                i_gridSystem2 = frmMain.flexSystem2.FindRow(CStr(intHontID), 1, 4, False, True, False)
                If i_gridSystem2 <> -1 Then notchValue = CShort(frmMain.flexSystem2(i_gridSystem2, 17))
                If notchValue = 0 Then notchValue = 1

                gdbRDMst = CreateCommand(gcmdMst, "select * from MstHinS8 WHERE MainPN=? AND notch=" & notchValue, MainPN_D).ExecuteReader
                If gdbRDMst.HasRows = False Then
                    flgFind = False
                    GoTo LAB_GetEff2
                End If

                flgFind = True
                Do While gdbRDMst.Read
                    If L_W.Hz = 50 Then
                        ' Unlike the earlier lookups, which skip DBNull values, this one converts
                        ' the column text with CSngSafty and assigns the result whenever a row
                        ' exists.
                        sngRet = CSngSafty(gdbRDMst("EffectK50").ToString)
                    Else
                        sngRet = CSngSafty(gdbRDMst("EffectK60").ToString)
                    End If
                    Exit Do
                Loop
LAB_GetEff2:
                gdbRDMst.Close()

            End If
        End If

        GetEffect = sngRet / 100
    End Function

    ''' <summary>
    ''' Returns TypeFlg from the first tblKikiFlg row for the given KikiFlg_N, or 0 when there is no
    ''' row or the value is null. It uses gcnMstDatabase as it is and does not call OpenMstDB.
    ''' </summary>
    Public Function GetKikiType(ByVal intKikiFlg_N As Integer) As Short
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader
        Dim intRet As Short
        Dim i As Short

        GetKikiType = 0
        intRet = 0

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase

        cmHin.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & CStr(intKikiFlg_N) & " Order by KikiFlg_N"
        dbRDHint0 = cmHin.ExecuteReader
        While dbRDHint0.Read
            If IsDBNull(dbRDHint0("TypeFlg")) = False Then
                intRet = CShort(dbRDHint0("TypeFlg"))
            End If
            Exit While
        End While
        dbRDHint0.Close()
        GetKikiType = intRet

    End Function

    ''' <summary>
    ''' Returns ShapeNo from the first tblKikiFlg row for the given KikiFlg_N, or "" when none
    ''' matches. Like GetKikiType, it expects the master connection to be open already.
    ''' </summary>
    Public Function GetKikiShapeNo(ByVal intKikiFlg_N As Integer) As String
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader
        Dim strRet As String
        Dim i As Short

        GetKikiShapeNo = ""
        strRet = ""

        cmHin = New OleDb.OleDbCommand()
        cmHin.Connection = gcnMstDatabase

        cmHin.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & CStr(intKikiFlg_N) & " Order by KikiFlg_N"
        dbRDHint0 = cmHin.ExecuteReader
        While dbRDHint0.Read

            strRet = dbRDHint0("ShapeNo").ToString

            Exit While
        End While
        dbRDHint0.Close()
        GetKikiShapeNo = strRet
    End Function

    ''' <summary>
    ''' Copies every tblZumen row, in SeqNumber order, into frmMain.flexZumen as text. It adds one
    ''' column per field, named Column1, Column2 and so on, with the field name as the header, and
    ''' counts the rows in L_W.ZumenCnt. Rows are written at index ZumenCnt, so the grid is expected
    ''' to start without rows. Blank rows are then added until indexes up to 3 exist. For example, 2
    ''' records get 2 blank rows, while 5 records get none.
    ''' </summary>
    Public Function SetFlexZumen() As Boolean

        Dim gridZumen As New DataGridView
        gridZumen = frmMain.flexZumen
        Dim j, i As Short
        Dim strPic As String

        SetFlexZumen = False
        L_W.ZumenCnt = 0

        gcmd.CommandText = "select * from tblZumen order by SeqNumber"
        gdbRD = gcmd.ExecuteReader

        For i = 0 To gdbRD.FieldCount - 1
            gridZumen.Columns.Add("Column" & i + 1, gdbRD.GetName(i))
        Next i

        Do While gdbRD.Read
            gridZumen.Rows.Add()

            For j = 0 To gdbRD.FieldCount - 1
                gridZumen(j, L_W.ZumenCnt).Value = gdbRD(j).ToString
            Next
            L_W.ZumenCnt += 1
        Loop
        gdbRD.Close()

        For i = L_W.ZumenCnt To 3
            gridZumen.Rows.Add()
        Next

        SetFlexZumen = True

    End Function

    ' Q*3*h 品番対応
    Public Function GetQ9(ByRef strHinban As String) As Single
        GetQ9 = 30
        Call OpenMstDB()

        On Error Resume Next
        gdbRDMst = CreateCommand(gcmdMst, "select * from MstHinQ9 WHERE Hinban=? ORDER BY Hinban", Trim(strHinban)).ExecuteReader

        If gdbRDMst.HasRows = False Then
            GetQ9 = 0
        Else
            gdbRDMst.Read()
            GetQ9 = gdbRDMst("Qbase")
        End If

        gdbRDMst.Close()

    End Function

    ''' <summary>
    ''' Maps a duct type display label to its duct code. Labels with and without the "(R/D=3.0)"
    ''' suffix share one code, two different labels both map to "Z0", and two labels map to "999".
    ''' Any other label returns "".
    ''' </summary>
    Public Function GetDuctCodeNon(ByVal strDuctSyurui As String) As String
        GetDuctCodeNon = ""
        Select Case strDuctSyurui
            Case "(参考値)ｱﾙﾐﾌﾚｷｼﾌﾞﾙﾀﾞｸﾄ"
                GetDuctCodeNon = "Y1"
            Case "(参考値)塩化ビニール管"
                GetDuctCodeNon = "Z0"
            Case "(参考値)亜鉛メッキ鋼管"       '円管
                GetDuctCodeNon = "Z0"
            Case "(弊社)不燃ﾁｭｰﾌﾞ", "(弊社)不燃ﾁｭｰﾌﾞ(R/D=3.0)"     '円管
                GetDuctCodeNon = "N0"
            Case "(弊社)断熱ﾁｭｰﾌﾞ", "(弊社)断熱ﾁｭｰﾌﾞ(R/D=3.0)"     '円管
                GetDuctCodeNon = "D0"
            Case "(弊社)ﾌﾚｷﾁｭｰﾌﾞ", "(弊社)ﾌﾚｷﾁｭｰﾌﾞ(R/D=3.0)"     '円管
                GetDuctCodeNon = "F0"
            Case "その他(λ、ζ値を直接入力)", "なし"
                GetDuctCodeNon = "999"

        End Select

    End Function
    ''' <summary>
    ''' Returns the name used for the estimate number on duct drawings. Only when eco mode is 1 and
    ''' the customer and eigyou flags are both 0 is BookName taken from tblNots08 row 1. That value
    ''' is right-trimmed and reduced to the first piece produced by SplitStringByDelimiter on the
    ''' full-width semicolon. In every other mode the function returns L_W.Kenmei.
    ''' </summary>
    Public Function getNots08() As String

        Dim strBookName() As String
        Dim retValue As String
        Dim strTmp As String
        Dim intCnt As Short
        Dim strWork As String
        retValue = ""
        strTmp = ""

        ' The And operators here evaluate all three conditions, with no short-circuit.
        If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
            '20230215 ダクト図の見積No用
            gcmd.CommandText = "select * from tblNots08 WHERE RecNo=1 order by RecNo"
            gdbRD = gcmd.ExecuteReader

            If gdbRD.HasRows = False Then
            Else
                gdbRD.Read()
                strTmp = RTrim(gdbRD("BookName").ToString)
            End If
            gdbRD.Close()

            If strTmp <> "" Then
                ReDim strBookName(-1)
                intCnt = SplitStringByDelimiter(strTmp, strBookName, "；")
                strTmp = strBookName(0)
            End If

            retValue = strTmp
        Else
            retValue = L_W.Kenmei
        End If

        Return retValue
    End Function
    ''' <summary>
    ''' Rebuilds the switch model list for a product. It reads SWType and SWHinban from the first
    ''' tbl_Hontai row for the product's MainPN. When both are non-empty, it lists every MstHinS3L
    ''' model of that SWType that getMescNew does not flag with 1, then appends a fixed "no switch"
    ''' entry. If either value is empty, the list is left empty.
    ''' </summary>
    Public Sub setSWHinban_List(strHinban As String, ByRef objTarget As ComboBox)
        Dim strMainPn, strSite, strSW, strMesc As String
        Dim intKikiFlg_N As Integer
        Dim kbn As Short
        Dim i As Short

        strMainPn = ""
        intKikiFlg_N = 0
        strSite = ""
        strSW = ""
        strMesc = ""
        kbn = 0
        i = 0

        objTarget.Items.Clear()

        strMainPn = GetMainPN(strHinban)
        intKikiFlg_N = GetKikiFlg_N(strHinban)

        gdbRDMst = CreateCommand(gcmdMst, "select * from tbl_Hontai WHERE MainPN=? Order by MainPN", strMainPn).ExecuteReader
        Do While gdbRDMst.Read
            strSite = Trim(gdbRDMst("SWType").ToString)
            strSW = Trim(gdbRDMst("SWHinban").ToString)
            Exit Do
        Loop
        gdbRDMst.Close()

        If strSite <> "" And strSW <> "" Then
            gdbRDMst = CreateCommand(gcmdMst, "select * from MstHinS3L WHERE SWType=? Order by SWType,SWHinban", strSite).ExecuteReader
            Do While gdbRDMst.Read
                strMesc = Trim(gdbRDMst("SWHinban").ToString)
                ' getMescNew reads the group database through gcmdMstHinAuto, so that connection
                ' must be open for L_W.PlanGroupNo while this loop runs.
                i = getMescNew(strMesc, L_W.PlanGroupNo)
                If i = 1 Then
                Else
                    objTarget.Items.Add(Trim(gdbRDMst("SWHinban").ToString))
                End If
            Loop
            gdbRDMst.Close()

            objTarget.Items.Add("スイッチなし")

        End If

    End Sub
    ''' <summary>
    ''' Returns the duct method and additional length for a duct kind and size, defaulting both to
    ''' 1. An empty kind or size 0 exits with those defaults. Eleven listed two-character codes are
    ''' used unchanged. A0 and A1 are looked up with size 900. Any other code is reduced with
    ''' AnsiLeftB to length 1 before the lookup. The first matching row supplies both outputs, and
    ''' no match keeps the defaults.
    ''' </summary>
    Public Sub getDuctMethod(strDuctSyu As String, intDuctSize As Short, ByRef intMethod As Short, ByRef sngAddLen As Single)
        '20170623 駆動方式
        Dim strSyu As String
        Dim strTable As String
        Dim cmdDuct As OleDb.OleDbCommand
        Dim dbRDDuct As OleDb.OleDbDataReader
        Dim i As Short

        strSyu = strDuctSyu
        strTable = "tblDuct_Method"
        intMethod = 1
        sngAddLen = 1
        If strSyu = "" Or intDuctSize = 0 Then
            Exit Sub
        Else
            If strSyu = "X0" Or strSyu = "X1" Or strSyu = "Y0" Or strSyu = "Y1" Then
            Else
                If strSyu = "W0" Or strSyu = "X2" Or strSyu = "X3" Or strSyu = "X4" Then
                    GoTo LAB_0170
                ElseIf strSyu = "Y2" Or strSyu = "Y3" Then
                    GoTo LAB_0170
                ElseIf strSyu = "Z9" Then
                    GoTo LAB_0170
                ElseIf strSyu = "Z0" Then
                    GoTo LAB_0170
                ElseIf strSyu = "A0" Or strSyu = "A1" Then
                    ' intDuctSize is passed ByVal, so forcing 900 affects only this lookup and not
                    ' the caller's value.
                    intDuctSize = 900
                    GoTo LAB_0170
                Else
                    strSyu = AnsiLeftB(strSyu, 1)
                    GoTo LAB_0170
                End If
            End If

LAB_0170:
            cmdDuct = New OleDb.OleDbCommand
            cmdDuct.Connection = gcnDatabase
            i = 0
            If L_W.PlanGroupNo = 1 Then
                ' For group 1 the plan's own tblDuct_Method is updated permanently, with stored
                ' Syu 'Z' rewritten to 'Z0', before it is searched.
                cmdDuct.CommandText = "Update " & strTable & " SET Syu='Z0' WHERE Syu='Z'"
                cmdDuct.ExecuteNonQuery()
                i = 0
                cmdDuct.CommandText = "select * from " & strTable & " WHERE Syu=? AND Code=" & CInt(intDuctSize) & " ORDER BY ID"
                cmdDuct.Parameters.AddWithValue("@Syu", strSyu)
                dbRDDuct = cmdDuct.ExecuteReader
                If dbRDDuct.HasRows = False Then
                    i = 1
                    GoTo LAB_0172
                End If
                Do While dbRDDuct.Read
                    intMethod = dbRDDuct("Method")
                    sngAddLen = dbRDDuct("AddLen")
                    i = 0
                    GoTo LAB_0172
                Loop
LAB_0172:
                dbRDDuct.Close()
                ' When the plan's table has no row, group 1 falls back to the PES group table,
                ' filtered by GroupNo as well.
                If i = 1 Then
                    '20170728 ﾀﾞｸﾄRefMstExcludeP7.accdbの参照先を移動
                    gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                    gdbRDMstHinAuto = CreateCommand(gcmdMstHinAuto, "select * from " & strTable & " WHERE Syu=? AND Code=" & CInt(intDuctSize) & " AND GroupNo=" & CInt(L_W.PlanGroupNo) & " ORDER BY GroupNo,ID", strSyu).ExecuteReader
                    If gdbRDMstHinAuto.HasRows = False Then
                        GoTo LAB_0174
                    End If
                    Do While gdbRDMstHinAuto.Read
                        intMethod = CShort(gdbRDMstHinAuto("Method"))
                        sngAddLen = CSng(gdbRDMstHinAuto("AddLen"))
                        GoTo LAB_0174
                    Loop
LAB_0174:
                    gdbRDMstHinAuto.Close()
                End If
            Else
                '20170728 ﾀﾞｸﾄRefMstExcludeP7.accdbの参照先を移動
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                ' Groups other than 1 skip the plan's table and read only the SP group table,
                ' which must already be open.
                gdbRDMstHinAuto = CreateCommand(gcmdMstHinAuto, "select * from " & strTable & " WHERE Syu=? AND Code=" & CInt(intDuctSize) & " AND GroupNo=" & CInt(L_W.PlanGroupNo) & " ORDER BY GroupNo,ID", strSyu).ExecuteReader
                If gdbRDMstHinAuto.HasRows = False Then
                    GoTo LAB_0175
                End If
                Do While gdbRDMstHinAuto.Read
                    intMethod = CShort(gdbRDMstHinAuto("Method"))
                    sngAddLen = CSng(gdbRDMstHinAuto("AddLen"))
                    GoTo LAB_0175
                Loop
LAB_0175:
                gdbRDMstHinAuto.Close()
            End If
        End If
    End Sub
    '20220329
    Public Sub ReadKankiSitei()
        Dim cmHin As OleDb.OleDbCommand
        Dim dbRDHint0 As OleDb.OleDbDataReader
        Dim strTbl As String
        Dim intRet As Short
        Dim objCultureInfo As System.Globalization.CultureInfo


        KankiSitei_D.Hyousi = 0
        KankiSitei_D.Sinsei = 0
        KankiSitei_D.Roof = 0
        KankiSitei_D.PQ_24h = 0
        KankiSitei_D.PQ_Local = 0
        KankiSitei_D.A3Out_H1 = 0
        KankiSitei_D.A3Out_H2 = 0
        KankiSitei_D.A3Out_H3 = 0
        KankiSitei_D.A3Out_H4 = 0
        KankiSitei_D.A3Out_H5 = 0
        KankiSitei_D.A3Out_H6 = 0
        KankiSitei_D.A3Out_K1 = 0
        KankiSitei_D.A3Out_K2 = 0
        KankiSitei_D.A3Out_K4 = 0
        KankiSitei_D.A3Out_K6 = 0
        KankiSitei_D.Localkanki = 0
        KankiSitei_D.LocalOut_S1 = 0
        KankiSitei_D.LocalOut_S2 = 0
        KankiSitei_D.LocalOut_S3 = 0
        KankiSitei_D.LocalOut_S4 = 0
        KankiSitei_D.LocalOut_S5 = 0
        KankiSitei_D.PQ_24hAgg = 0
        KankiSitei_D.PQ_LocalAgg = 0
        KankiSitei_D.PQ_LocalDel = 0

        intRet = 0

        gcmd.CommandText = "select * from tblKankiSitei"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            intRet = 1
        Else
            Do While gdbRD.Read
                KankiSitei_D.Hyousi = CIntSafty(gdbRD("Prt_2_1st").ToString)
                KankiSitei_D.Sinsei = CIntSafty(gdbRD("Prt_2_2nd").ToString)
                KankiSitei_D.Roof = CIntSafty(gdbRD("Prt_2_3rd").ToString)
                KankiSitei_D.PQ_24h = CIntSafty(gdbRD("Prt_2_PQ24h").ToString)
                KankiSitei_D.PQ_Local = CIntSafty(gdbRD("Prt_2_PQLocal").ToString)

                KankiSitei_D.A3Out_H1 = CIntSafty(gdbRD("A3Out_H1").ToString)
                KankiSitei_D.A3Out_H2 = CIntSafty(gdbRD("A3Out_H2").ToString)
                KankiSitei_D.A3Out_H3 = CIntSafty(gdbRD("A3Out_H3").ToString)
                KankiSitei_D.A3Out_H4 = CIntSafty(gdbRD("A3Out_H4").ToString)
                KankiSitei_D.A3Out_H5 = CIntSafty(gdbRD("A3Out_H5").ToString)
                KankiSitei_D.A3Out_H6 = CIntSafty(gdbRD("A3Out_H6").ToString)
                KankiSitei_D.A3Out_K1 = CIntSafty(gdbRD("A3Out_K1").ToString)
                KankiSitei_D.A3Out_K2 = CIntSafty(gdbRD("A3Out_K2").ToString)
                KankiSitei_D.A3Out_K4 = CIntSafty(gdbRD("A3Out_K4").ToString)
                KankiSitei_D.A3Out_K6 = CIntSafty(gdbRD("A3Out_K6").ToString)
                KankiSitei_D.Localkanki = CIntSafty(gdbRD("Prt_2_4th").ToString)

                KankiSitei_D.LocalOut_S1 = CIntSafty(gdbRD("LocalOut_S1").ToString)
                KankiSitei_D.LocalOut_S2 = CIntSafty(gdbRD("LocalOut_S2").ToString)
                KankiSitei_D.LocalOut_S3 = CIntSafty(gdbRD("LocalOut_S3").ToString)
                KankiSitei_D.LocalOut_S4 = CIntSafty(gdbRD("LocalOut_S4").ToString)
                KankiSitei_D.LocalOut_S5 = CIntSafty(gdbRD("LocalOut_S5").ToString)


                '20220621 
                KankiSitei_D.PQ_24hAgg = CIntSafty(gdbRD("Prt_2_PQ24hAgg").ToString)
                KankiSitei_D.PQ_LocalAgg = CIntSafty(gdbRD("Prt_2_PQlocalAgg").ToString)
                KankiSitei_D.PQ_LocalDel = CIntSafty(gdbRD("Prt_2_PQlocalDel").ToString)

                Exit Do
            Loop
        End If

        gdbRD.Close()
        ' The fallback reads only the five print flags. The A3Out, LocalOut, Localkanki and
        ' aggregate fields keep the 0 set above.
        If intRet = 1 Then
            OpenAutoPESDB()
            OpenAutoSPDB()
            If L_W.PlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            Do While gdbRDMstHinAuto.Read

                KankiSitei_D.Hyousi = CIntSafty(gdbRDMstHinAuto("Prt_2_1st").ToString)
                KankiSitei_D.Sinsei = CIntSafty(gdbRDMstHinAuto("Prt_2_2nd").ToString)
                KankiSitei_D.Roof = CIntSafty(gdbRDMstHinAuto("Prt_2_3rd").ToString)
                KankiSitei_D.PQ_24h = CIntSafty(gdbRDMstHinAuto("Prt_2_PQ24h").ToString)
                KankiSitei_D.PQ_Local = CIntSafty(gdbRDMstHinAuto("Prt_2_PQlocal").ToString)

                Exit Do
            Loop
            gdbRDMstHinAuto.Close()
        End If
    End Sub

    ''' <summary>
    ''' Copies Stamp_rm_flg from the first group settings row into L_W.SankouOutLocal. For group 1
    ''' it returns at once and leaves L_W.SankouOutLocal unchanged. The SP group database is opened
    ''' only if it is closed.
    ''' </summary>
    Public Sub SetSankouOutLocal()
        Dim strHin As String
        Dim intGrp As Short

        intGrp = L_W.PlanGroupNo
        If intGrp = 1 Then Exit Sub

        'グループマスターをオープン
        If gcnMstHinAutoSPDatabase.State = ConnectionState.Closed Then
            Call OpenAutoSPDB()
        End If
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        Do While gdbRDMstHinAuto.Read
            L_W.SankouOutLocal = CIntSafty(gdbRDMstHinAuto("Stamp_rm_flg").ToString)

            Exit Do
        Loop
        gdbRDMstHinAuto.Close()

    End Sub

    ''' <summary>
    ''' Makes sure the user's SpecDB.mdb contains the two BuzaiCode tables, importing any missing
    ''' one from the master folder's SpecDB.mdb. gcnMstSpec is opened here and closed at the end, so
    ''' it must be closed on entry, and the user's SpecDB.mdb must already exist.
    ''' </summary>
    Public Sub tblCheck_BuzaiCode()
        '20220505 隠蔽対応

        Dim strRet, tblname As String

        strRet = ""
        With gcnMstSpec
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\SpecDB.mdb"
            .Open()
        End With

        tblname = "tbl_PAC_Order_BuzaiCode_20"
        If TblCheckPAC(tblname) = False Then
            TblImportPAC(tblname)
        End If
        tblname = "tbl_PAC_Order_BuzaiCode_30"
        If TblCheckPAC(tblname) = False Then
            TblImportPAC(tblname)
        End If


        gcnMstSpec.Close()


    End Sub
    ''' <summary>
    ''' Returns True when gcnMstSpec contains a user table with exactly this name. The OLE DB tables
    ''' schema is filtered to type TABLE, and column 2 of each schema row is the table name. With
    ''' the default Option Compare Binary, the name comparison is case-sensitive. gcnMstSpec must
    ''' already be open.
    ''' </summary>
    Public Function TblCheckPAC(ByVal strTableName As String) As Boolean
        TblCheckPAC = False
        Dim dbTables As System.Data.DataTable
        Dim dbRow As System.Data.DataRow

        dbTables = gcnMstSpec.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

        For Each dbRow In dbTables.Rows
            If strTableName = dbRow(2) Then
                TblCheckPAC = True
                Exit For
            End If
        Next
    End Function
    ''' <summary>
    ''' Creates the table in the open gcnMstSpec database and copies all its rows from the master
    ''' SpecDB.mdb in one SELECT INTO statement. Any error, including an existing table of the same
    ''' name, is caught and returns False without raising.
    ''' </summary>
    Private Function TblImportPAC(ByVal strTableName As String) As Boolean
        Dim cmdCopy As OleDb.OleDbCommand
        Dim strSQL As String
        Dim lngCnt As Integer
        Dim intSw As Short

        cmdCopy = New OleDb.OleDbCommand
        cmdCopy.Connection = gcnMstSpec

        On Error GoTo LAB_ERR

        '外部データベースのテーブルからのインポート
        intSw = 1

        ' The bracketed ";database=" prefix tells Jet to read the source table from another .mdb
        ' file, giving "select * into T from [;database=<master folder>\SpecDB.mdb].T".
        strSQL = "[;database=" & gIni.strMstaFolder & "\SpecDB.mdb]."

        cmdCopy.CommandText = "select * into " & strTableName & " from " & strSQL & strTableName
        cmdCopy.ExecuteNonQuery()

        TblImportPAC = True
        Exit Function
LAB_ERR:
        On Error Resume Next

        TblImportPAC = False

    End Function

End Module
