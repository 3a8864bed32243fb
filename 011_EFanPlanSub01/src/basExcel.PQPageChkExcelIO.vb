' Works out page breaks and lookup text for the Excel ventilation and PQ duct report, and opens
' and closes the Excel application. KankiLocal_S54_PageChk estimates how many sheet rows the next
' block needs and starts a new page when the block would pass row 46. The lookup routines query
' tblPQDuct and the master tables through the shared gcmd/gdbRD and gcmdMst/gdbRDMst objects, so
' each one closes its reader before the next query reuses the variable. Excel_App_Open or
' GetExcelVer creates an Excel instance and sets mintExcelVer. Excel_App_Close quits Excel and
' then calls ProcessCheck to kill leftover Excel processes that have no window.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports System.Threading

Partial Module basExcel

    '給気排気のどちらかがローカルPQなら複数行を出力する
    Private Sub KankiLocal_S54_PageChk(ByRef intPageNo As Short, ByRef intExcelRow As Short, ByVal intTargetRow As Short, _
                                     ByVal intTopRow As Short, ByVal intEndRow As Short, ByVal intBulockNo As Short)
        Dim i As Short
        Dim intRowCnt As Short
        Dim intSelectCnt As Short
        Dim intHoodIDMoto As Short
        Dim intHoodID As Short
        Dim intSelectSub As Short
        Dim intBnkRowType As Short
        Dim intBnk_ROW As Short
        Dim intBnk_COL As Short
        Dim intKariRow As Short

        Dim W_ComboID As Short  '２軸用
        Dim W_TKMS1_Name As String
        Dim W_TKMS2_Name As String
        Dim W_TKMS3_Name As String
        Dim intDanI As Short

        ' intKariRow collects the estimated number of sheet rows the block will use. The count
        ' depends only on the block number, and for block 3 also on the grid contents.
        intKariRow = 0
        intSelectCnt = 0
        intHoodID = 0
        intSelectSub = 0
        intHoodIDMoto = 0
        intBnkRowType = 0
        'Select Case ０,１,２,３  　Row数 = cntCase / | CntCase | / | CntCase |
        '                            値        　値　/      0           /       0
        '                                                1            /      1
        '                            Case 0     ２　Row
        '                                       Row + 1           ＜ 給気 ＞ Row2行を上詰表示 
        Select Case (intBulockNo - 2)
            ' Block 2 needs 2+1+1 = 4 rows.
            Case 0
                intKariRow = intKariRow + 2
                intKariRow = intKariRow + 1
                intKariRow = intKariRow + 1
                '                            Case 1     選択数 Row
                '                                       Row + 1
                '                            Case 2     ２Row
            Case 1
                ' Block 3 needs one row, plus one row for each selected sub-hood, plus one more
                ' row.
                intKariRow = intKariRow + 1
                intSelectSub = 0

                intHoodIDMoto = CIntSafty(frmMain.flexRoomK.Item(intTargetRow, basSub05.flexRoomKIndex.HoodID))
                ' The scan runs to intEndRow without stopping when HoodID changes; rows with
                ' another HoodID are skipped. For example, three rows that share the target's
                ' HoodID and have HoodIDSub > 0 give 1+3+1 = 5 rows.
                For intRowCnt = intTargetRow To intEndRow
                    intHoodID = CIntSafty(frmMain.flexRoomK.Item(intRowCnt, basSub05.flexRoomKIndex.HoodID))
                    If intHoodIDMoto = intHoodID Then
                        intSelectSub = CIntSafty(frmMain.flexRoomK.Item(intRowCnt, basSub05.flexRoomKIndex.HoodIDSub))
                        If intSelectSub > 0 Then
                            intSelectCnt = intSelectCnt + 1
                        End If
                    End If
                Next
                intKariRow = intKariRow + intSelectCnt
                intKariRow = intKariRow + 1
                '                            Case 3     Row + TKMS + Comment
                '                                       TKMS = 10 〜
            Case 2
                ' Block 4 needs 2 rows.
                intKariRow = intKariRow + 1
                intKariRow = intKariRow + 1
            ' Block 5 needs 4+1+1 = 6 rows. Any other block number adds nothing, so only the
            ' current row position is tested.
            Case 3
                intKariRow = intKariRow + 4
                intKariRow = intKariRow + 1
                intKariRow = intKariRow + 1
        End Select

        ' The page limit is row 46. For example, intExcelRow 43 with block 5 gives 43+6 = 49 > 46,
        ' so a page break happens, while 40+6 = 46 stays on the page.
        If (intExcelRow + intKariRow) > 46 Then
            intDanI = 9
            intBnk_ROW = 0
            intBnk_COL = 0

            ' The continuation note goes into row 48, column 10, before the next page is opened.
            xlsSheet.cells(48, 10) = "（次ページへ続く）"
            intPageNo = intPageNo + 1
            ' The page number is already incremented when this runs. If the sheet cannot be
            ' opened, the caller gets the incremented intPageNo through ByRef and an unchanged
            ' intExcelRow.
            If ExSheetOpen2("B火気使用室", "火気使用室(p_" & CStr(intPageNo) & ")", "Bプラン図") = False Then
                Exit Sub
            End If

            ' The header block in column 11 holds the version in row 1, the management number in
            ' row 2 and the page number in row 3.
            intExcelRow = 1
            intBnk_COL = 11
            xlsSheet.cells(intExcelRow, intBnk_COL) = L_W.VerNo

            intExcelRow = 2
            intBnk_COL = 11
            xlsSheet.cells(intExcelRow, intBnk_COL) = "管理No." & Trim(L_W.KanriNo)

            intExcelRow = 3
            intBnk_COL = 11
            xlsSheet.cells(intExcelRow, intBnk_COL) = intPageNo

            intExcelRow = intDanI
            ' Row 6 repeats the room name, KText and Mat of intTopRow in columns 4, 6 and 9, so
            ' the new page shows which room it continues.
            intExcelRow = 6
            intBnk_COL = 04
            xlsSheet.cells(intExcelRow, intBnk_COL) = frmMain.flexRoomK.Item(intTopRow, basSub05.flexRoomKIndex.Name)
            intBnk_COL = 06
            xlsSheet.cells(intExcelRow, intBnk_COL) = frmMain.flexRoomK.Item(intTopRow, basSub05.flexRoomKIndex.KText)
            intBnk_COL = 09
            xlsSheet.cells(intExcelRow, intBnk_COL) = frmMain.flexRoomK.Item(intTopRow, basSub05.flexRoomKIndex.Mat)
            ' intExcelRow returns to the caller as 8, one row above intDanI (9).
            intExcelRow = intDanI - 1
        End If
    End Sub
    ''' <summary>
    ''' Returns the OutPage of the first tblPQDuct record, by RecNo, for this part, direction and
    ''' local switch. When aggregation for that switch is on and the record names another part in
    ''' SameBuzaiID, that part's first OutPage is used instead. Returns 0 when no record is found.
    ''' </summary>
    Private Function getPQPageNo(ByVal intLocalSW As Short, ByVal intBuzaiID As Short, ByVal intRASA As Short) As Short
        Dim intRtn As Short
        Dim intPageNo As Short
        Dim intSameBuzaiID As Short
        Dim strSql As String
        Dim strRD As String

        intPageNo = 0
        intSameBuzaiID = 0
        strSql = ""
        intRtn = 0
        ' strSql holds the RASA column value, not SQL text: 0 selects exhaust and 1 selects
        ' supply.
        Select Case intRASA
            Case 0
                strSql = "排気"
            Case 1
                strSql = "給気"
        End Select

        'PQ_24hAgg = 1の場合は自身と自身と同じ部材IDのPQダクト情報を対象とする
        '　　　　　　　　　　　　　　　　 =0の場合は自身のPQダクト情報を対象とする
        'ローカルPQは意味なし。(常時一致しかない)

        '自身のPQ情報を取得
        '自身のローカルPQSWで取得
        gcmd.CommandText = "SELECT * FROM tblPQDuct WHERE BuzaiID=" & intBuzaiID & " AND RASA='" & strSql & "' AND LocalSW=" & intLocalSW & " ORDER BY RecNo"
        gdbRD = gcmd.ExecuteReader
        If Not gdbRD.HasRows = True Then
            '自身のPQがない＝集約されずまとめる事がない
            intPageNo = 0
            intSameBuzaiID = 0
        Else
            ' Only the first record is read; Exit Do leaves after one row.
            Do While gdbRD.Read
                strRD = gdbRD("OutPage").ToString : intPageNo = CIntSafty(strRD)
                strRD = gdbRD("SameBuzaiID").ToString : intSameBuzaiID = CIntSafty(strRD)
                Exit Do
            Loop
        End If
        gdbRD.Close()

        '同一部材IDとすべきPQ情報をとってくる
        If intLocalSW = 0 And KankiSitei_D.PQ_24hAgg = 1 Then
            '同一部材IDのPQ情報を取得
            If intSameBuzaiID > 0 And intSameBuzaiID <> intBuzaiID Then

                gcmd.CommandText = "SELECT * FROM tblPQDuct WHERE BuzaiID=" & intSameBuzaiID & " AND RASA='" & strSql & "' AND LocalSW=" & intLocalSW & " ORDER BY RecNo"
                gdbRD = gcmd.ExecuteReader
                If Not gdbRD.HasRows = True Then
                    '同一部材IDのPQがない
                    intPageNo = 0
                Else
                    Do While gdbRD.Read
                        strRD = gdbRD("OutPage").ToString : intPageNo = CIntSafty(strRD)
                        Exit Do
                    Loop
                End If
                gdbRD.Close()
            End If
        End If

        ' This mirrors the block above for local ducts, gated by PQ_LocalAgg.
        If intLocalSW = 1 And KankiSitei_D.PQ_LocalAgg = 1 Then
            '同一部材IDのPQ情報を取得
            If intSameBuzaiID > 0 And intSameBuzaiID <> intBuzaiID Then
                gcmd.CommandText = "SELECT * FROM tblPQDuct WHERE BuzaiID=" & intSameBuzaiID & " AND RASA='" & strSql & "' AND LocalSW=" & intLocalSW & " ORDER BY RecNo"
                gdbRD = gcmd.ExecuteReader
                If Not gdbRD.HasRows = True Then
                    '同一部材IDのPQがない
                    intPageNo = 0
                Else
                    Do While gdbRD.Read
                        strRD = gdbRD("OutPage").ToString : intPageNo = CIntSafty(strRD)
                        Exit Do
                    Loop
                End If
                gdbRD.Close()
            End If
        End If

        getPQPageNo = intPageNo
    End Function
    ''' <summary>
    ''' Finds every tblPQDuct record whose SameBuzaiID equals intSameBuzaiID_M under the given local
    ''' switch. It then fills the two ByRef strings with the system numbers and floor names of those
    ''' parts, joined with "、". Both strings are reset to empty first, so no match gives empty
    ''' output.
    ''' </summary>
    Private Sub getSameOutString(ByVal mintPQLocalSw As Short, ByVal intSameBuzaiID_M As Short, ByRef strKeitouNoMulti As String, ByRef strFloorMulti As String)
        Dim i As Short
        Dim intBuzaiID As Short
        Dim intCnt As Short
        Dim intSameCnt As Short
        ' The part array has 101 slots, indexes 0 to 100. The floor flags have 9 slots, indexed by
        ' FloorID - 1.
        Dim intBuzaiID_S(100) As Short
        Dim intFloorIndex(8) As Short

        Dim strRD As String

        intBuzaiID = 0
        intCnt = 0
        intSameCnt = 0

        For i = 0 To 100
            intBuzaiID_S(i) = 0
        Next
        '最大階数8F（仮定）
        For i = 0 To 8
            intFloorIndex(i) = 0
        Next

        strKeitouNoMulti = ""
        strFloorMulti = ""

        gcmd.CommandText = "SELECT * FROM tblPQDuct WHERE SameBuzaiID=" & intSameBuzaiID_M & " AND LocalSW=" & mintPQLocalSw & " ORDER BY RecNo"
        gdbRD = gcmd.ExecuteReader
        If Not gdbRD.HasRows = True Then
        Else
            ' Part IDs are stored in RecNo order; duplicate IDs are kept.
            Do While gdbRD.Read
                strRD = gdbRD("BuzaiID").ToString : intBuzaiID = CIntSafty(strRD)
                intBuzaiID_S(intCnt) = intBuzaiID
                intCnt = intCnt + 1
            Loop
        End If
        gdbRD.Close()

        'ID→系統Noを取得
        '※系統No＝同一PQ安定の元
        '系統No.を取得＝品番Secから取得 KeitouID
        For i = 0 To intCnt - 1
            intBuzaiID = intBuzaiID_S(i)
            gcmd.CommandText = "SELECT * FROM tblHinbanD WHERE BuzaiID=" & intBuzaiID & " ORDER BY BuzaiID"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows = True Then
            Else
                Do While gdbRD.Read
                    If Trim(gdbRD("KeitouNo").ToString) <> "" Then
                        If Trim(strKeitouNoMulti) <> "" Then strKeitouNoMulti = strKeitouNoMulti & "、"
                        strKeitouNoMulti = strKeitouNoMulti & Trim(gdbRD("KeitouNo").ToString)
                    End If
                    Exit Do
                Loop
            End If
            gdbRD.Close()
            'BuzaiID→フロアID取得
            gcmd.CommandText = "SELECT * FROM tblBuzaiD WHERE BuzaiID=" & intBuzaiID & " ORDER BY BuzaiID"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows = True Then
            Else
                Do While gdbRD.Read
                    If CIntSafty(gdbRD("FloorID").ToString) <> 0 Then
                        ' This only marks the floor, so a floor used by several parts is listed
                        ' once. FloorID 0 is ignored.
                        intFloorIndex(CIntSafty(gdbRD("FloorID").ToString) - 1) = 1
                    End If
                    Exit Do
                Loop
            End If
            gdbRD.Close()
        Next
        'フロアID→フロア名称
        For i = 0 To 8
            If intFloorIndex(i) = 1 Then
                gcmd.CommandText = "SELECT * FROM tblFloorName WHERE ID=" & (i + 1) & " ORDER BY ID"
                gdbRD = gcmd.ExecuteReader
                If Not gdbRD.HasRows = True Then
                Else
                    Do While gdbRD.Read
                        If Trim(gdbRD("FloorName").ToString) <> "" Then
                            If Trim(strFloorMulti) <> "" Then strFloorMulti = strFloorMulti & "、"
                            strFloorMulti = strFloorMulti & Trim(gdbRD("FloorName").ToString)
                        End If
                        Exit Do
                    Loop
                End If
                gdbRD.Close()
            End If
        Next

    End Sub
    ''' <summary>
    ''' Reads the company code from the first tbl_FORM row. It then opens KaisyaDB.mdb in the user
    ''' folder through Jet and puts the matching PQName_0 into mstrPQKaisyaName, which stays empty
    ''' when nothing matches.
    ''' </summary>
    Private Sub getPQKaisyaName()

        Dim strKaisya_Code As String
        Dim mADOcmd As OleDbCommand

        mstrPQKaisyaName = ""
        '企業コードから企業名取得
        DataHead_Chk()
        strKaisya_Code = ""

        gcmd.CommandText = "SELECT * FROM tbl_FORM"
        gdbRD = gcmd.ExecuteReader()
        If Not gdbRD.HasRows = True Then
        Else
            Do While gdbRD.Read()
                strKaisya_Code = Trim(gdbRD("Kaisya_Code").ToString)
                Exit Do
            Loop
        End If
        gdbRD.Close()

        'ＤＢオープン
        '企業マスター走る
        With gcnMstKaisyaDatabase
            ' The connection string is set on each call, and the connection is closed at the end,
            ' so the shared connection is reopened every time.
            .ConnectionString = _
            "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\KaisyaDB.mdb"
            .Open()
        End With

        mADOcmd = New OleDbCommand
        mADOcmd.Connection = gcnMstKaisyaDatabase

        ' OleDb binds "?" placeholders by position; the parameter name given is not used for
        ' matching.
        mADOcmd.CommandText = "SELECT * FROM tblKaisyaNew WHERE Code = ? ORDER BY Code"
        mADOcmd.Parameters.AddWithValue("?", strKaisya_Code)
        gdbRD = mADOcmd.ExecuteReader()
        If Not gdbRD.HasRows = True Then
        Else
            gdbRD.Read()
            ' If reading PQName_0 raises an error, for example because the column is absent,
            ' execution resumes and the name stays empty.
            On Error Resume Next
            mstrPQKaisyaName = RTrim(gdbRD("PQName_0").ToString)
            On Error GoTo 0
        End If
        gdbRD.Close()

        gcnMstKaisyaDatabase.Close()

    End Sub
    ''' <summary>
    ''' Returns 1 when MstHinS18 has a row for the flag and outputs that row's EquivalentLength
    ''' through intDuctLen_S. Otherwise it returns 0 and the length stays 0.
    ''' </summary>
    Private Function isDuctPQ_S(ByVal intKikiFlg_N As Integer, ByRef intDuctLen_S As Short) As Integer
        Dim intRtn As Short
        Dim intCnt As Short

        intRtn = 0
        intCnt = 0
        intDuctLen_S = 0
        gcmdMst.CommandText = "select * from MstHinS18 Where KikiFlg_N=" & intKikiFlg_N & " Order By KikiFlg_N"
        gdbRDMst = gcmdMst.ExecuteReader
        If Not gdbRDMst.HasRows = True Then
        Else
            Do While gdbRDMst.Read
                intDuctLen_S = CIntSafty(gdbRDMst("EquivalentLength").ToString)
                intCnt = 1
                Exit Do
            Loop
        End If
        gdbRDMst.Close()

        isDuctPQ_S = intCnt
    End Function
    ''' <summary>
    ''' Looks up the main part number, then joins the Comment of every tbl_PQ_Comment row for it, in
    ''' idx order, with ",". Returns an empty string when no row matches.
    ''' </summary>
    Private Function getPQ_Comment(ByVal strHinban As String) As String
        Dim strMainPN_D As String
        Dim strCommnet As String

        strCommnet = ""
        strMainPN_D = ""
        strMainPN_D = GetMainPN_D(strHinban) '主品番取得

        gcmdMst.CommandText = "select * from tbl_PQ_Comment WHERE MainPN_D=? Order by MainPN_D,idx"
        ' Parameters are cleared before and after the query so the shared gcmdMst carries no
        ' parameter into the concatenated queries that other routines run on it.
        gcmdMst.Parameters.Clear()
        ' A main part number of Nothing is sent as an empty string.
        gcmdMst.Parameters.AddWithValue("?", If(strMainPN_D, ""))
        gdbRDMst = gcmdMst.ExecuteReader
        If Not gdbRDMst.HasRows = True Then
        Else
            Do While gdbRDMst.Read()
                ' The comma is added only when the text so far is not blank, so a blank first
                ' comment produces no leading comma.
                If Trim(strCommnet) <> "" Then strCommnet = strCommnet & ","
                strCommnet = strCommnet & Trim(gdbRDMst("Comment").ToString)
            Loop
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()

        getPQ_Comment = strCommnet

    End Function
End Module
'＜＜＜＜＜＜＜＜ＥＸＩＣＥＬ操作＞＞＞＞＞＞＞＞
Module basExcel_IO
    'Excel  2007   12.0
    'Excel  2010   14.0
    'Excel  2013   15.0

    '9.0-Microsoft Excel 2000
    '10.0-Microsoft Excel 2002
    '11.0-Microsoft Excel 2003
    '12.0-Microsoft Office Excel 2007  Excel2007 = 12
    '14.0-Microsoft Office Excel 2010  Excel2010 = 14
    '15.0-Microsoft Office Excel 2013  Excel2013 = 15 excel.application.15

    Public mintExcelVer As Short
    ''' <summary>
    ''' Tries the generic Excel ProgID and then the version-15 ProgID. If both fail, it shows a
    ''' message, restores the form cursor and returns False. Otherwise xlsApp stays open for the
    ''' caller, and Excel_App_Close must release it later.
    ''' </summary>
    Public Function Excel_App_Open(ByVal FRM As System.Windows.Forms.Form, ByVal strTitle As String) As Boolean
        Dim strMessage As String
        Dim intErrChk As Short

        strMessage = ""
        intErrChk = 0

        Try
            xlsApp = CreateObject("excel.application")
        Catch ex As Exception
            intErrChk = 1
        End Try
        If intErrChk = 1 Then
            Try
                xlsApp = CreateObject("excel.application.15")
            Catch ex As Exception
                strMessage = "Excelがｲﾝｽﾄｰﾙされていません。" & ControlChars.NewLine & _
                             "(" & ex.Message & ")" & ControlChars.NewLine & _
                             "  （Excel97以上が必要）" & ControlChars.NewLine & _
                             "  処理を終了します。"

                MsgBox(strMessage, MsgBoxStyle.Critical, strTitle)
                FRM.Cursor = System.Windows.Forms.Cursors.Default '             ← [既定]
                Excel_App_Open = False : Exit Function
            End Try
        End If

        Excel_App_Open = True
        ' The version string's major number becomes the version, for example "15.0" gives 15. With
        ' intExcelVerCheck = 1, anything above 11 is capped at 11, so later code treats newer
        ' Excel as version 11.
        mintExcelVer = CInt(xlsApp.version)

        If gIni.intExcelVerCheck = 1 Then
            If mintExcelVer > 11 Then
                mintExcelVer = 11
            End If
        End If

    End Function
    ''' <summary>
    ''' The order matters: Quit, drop the reference, then ProcessCheck cleans up any Excel process
    ''' that is still left behind.
    ''' </summary>
    Public Sub Excel_App_Close()
        xlsApp.Quit()
        xlsApp = Nothing
        ProcessCheck()
    End Sub
    ''' <summary>
    ''' Uses the same detection as Excel_App_Open but shows no message. mintExcelVer becomes 0 when
    ''' Excel cannot be created; on success the instance is closed straight away.
    ''' </summary>
    Public Sub GetExcelVer()
        Dim intErrSw As Short

        intErrSw = 0
        Try
            xlsApp = CreateObject("excel.application")
        Catch ex As Exception
            intErrSw = 1
        End Try
        If intErrSw = 1 Then
            Try
                xlsApp = CreateObject("excel.application.15")
            Catch ex As Exception
                mintExcelVer = 0
                Exit Sub
            End Try
        End If

        mintExcelVer = CInt(xlsApp.version)

        If gIni.intExcelVerCheck = 1 Then
            If mintExcelVer > 11 Then
                mintExcelVer = 11
            End If
        End If

        Excel_App_Close()
    End Sub
    Public Sub ProcessCheck()
        Dim intTC As Integer
        Dim proc As Process
        Dim intResult As DialogResult

        ' The 500 ms pause and DoEvents give the quitting Excel time to exit before the process
        ' list is read.
        intTC = System.Environment.TickCount
        Threading.Thread.Sleep(500)
        Application.DoEvents()

        If Process.GetProcessesByName("Excel").Length = 0 Then
        Else
            If Process.GetProcessesByName("Excel").Length >= 1 Then
                ' intResult is fixed to Yes, so no prompt appears and the kill loop always runs
                ' when any Excel process exists.
                intResult = DialogResult.Yes
                If intResult = System.Windows.Forms.DialogResult.Yes Then
                    For Each proc In System.Diagnostics.Process.GetProcessesByName("Excel")
                        ' Only processes with an empty main window title are killed. Excel windows
                        ' visible to the user are left running, but any hidden Excel instance is
                        ' ended, including ones this program did not start.
                        If String.Compare(proc.MainWindowTitle, "", True) = 0 Then
                            proc.Kill()
                        End If
                    Next
                End If
            End If
        End If
    End Sub


End Module
