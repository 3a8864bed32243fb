' Prints one PQ calculation sheet into the Excel workbook for the unit on row intH of
' frmMain.flexSystem2. It first returns early if tblPQDuct shows that another unit's sheet covers
' this one, or that local output is turned off for it. Otherwise it reads room and FD data from
' frmMain.flexBuzai, gets the Q value, notes and PQ image, and opens a sheet named from intCnt. It
' then fills the header cells, runs the duct calculation through frmHinPQDuct and copies the
' results, and pastes the image. Last, it writes the company name and page number and sets the
' paper size; intCnt, mintPQPageNo and xlsSheet are shared with the caller and the module.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic

Partial Module basExcel
    '''<summary>
    '''PQ計算書をプリントする。（局所）（シングル）
    '''</summary>
    '''<remarks>
    '''  使用する計算シート   Bプラン図
    '''  使用する画像ファイル Ｒ排気Ｐ８
    '''</remarks>
    Public Sub PrintPQPipe_80(ByRef objTarget As Object, ByRef intCnt As Short, ByRef intH As Short)

        Dim strHinban As String = ""
        Dim intErrClip As Short
        ' intErrPoint records how far the routine has got, so the error handler can show the
        ' values that matter for that stage when intTASKMode is 2.
        Dim intErrPoint As Short
        Dim intBuzaiID As Short
        Dim intRoomBuzaiID As Short
        Dim intNum As Short
        ' strFloor and strRoomName start empty, so if the room row is not found, the sheet name
        ' and cells get empty text rather than failing.
        Dim strFloor As String = "", strRoomName As String = "", strLinkFile As String
        Dim strFile As String, strFDHinban As String = ""
        Dim strBkName As String
        Dim strShtCap As String, strShtName As String
        Dim strAreaName As String
        Dim intCChar As Short, intRoomRow As Short, intFdRow As Short
        Dim intBuzaiKbn As Short, FdBuzaiID As Short
        Dim gintDNo As Integer, intDepth As Short
        Dim intTyoutou1_2 As Short
        Dim sngQ1 As Single
        Dim sngQ0 As Single, sngQ2 As Single

        Dim strMsg As String

        Dim intOut As Short

        'V1.2.3
        Dim intHontaiBuzaiID As Short

        Dim strNoti As String

        intErrClip = 0
        intRoomRow = 0
        FdBuzaiID = 0
        sngQ1 = 0
        sngQ2 = 0
        strNoti = ""
        intErrPoint = 0
        ' From here any run-time error jumps to PrintPipeErr, and most outcomes there resume at
        ' the statement after the failing one, so later steps can still run after a failed step.
        On Error GoTo PrintPipeErr

        intBuzaiID = 0

        'V1.2.3
        intHontaiBuzaiID = 0
        ' intOut becomes 1 only when the aggregation flag for the current mode is set
        ' (mintPQLocalSw 0 uses PQ_24hAgg, 1 uses PQ_LocalAgg); any other mode value leaves 0 and
        ' skips the partner check.
        intOut = 0

        'V1.2.3　共通入力有り時
        Select Case mintPQLocalSw
            Case 0   '常時
                If KankiSitei_D.PQ_24hAgg = 1 Then
                    intOut = 1
                End If
            Case 1   '局所
                If KankiSitei_D.PQ_LocalAgg = 1 Then
                    intOut = 1
                End If
        End Select

        If intOut = 1 Then
            ' Reads this unit's tblPQDuct rows for the current mode in RecNo order and takes
            ' SameBuzaiID from the first row whose RASA matches SelectRASA: 0 matches "排気", 1
            ' matches "給気", and any other value never matches.
            intBuzaiID = CIntSafty(frmMain.flexSystem2.Item(intH, HontaiIndex.BuzaiID))
            'V1.2.3　相手の部材IDを取得
            gcmd.CommandText = "SELECT * FROM tblPQDuct WHERE BuzaiID=" & intBuzaiID & " AND LocalSW=" & mintPQLocalSw & " ORDER BY RecNo"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read = True
                    Select Case SelectRASA
                        Case 0
                            If gdbRD.Item("RASA").ToString = "排気" Then
                                intHontaiBuzaiID = CIntSafty(gdbRD.Item("SameBuzaiID").ToString)
                                Exit Do
                            End If
                        Case 1
                            If gdbRD.Item("RASA").ToString = "給気" Then
                                intHontaiBuzaiID = CIntSafty(gdbRD.Item("SameBuzaiID").ToString)
                                Exit Do
                            End If
                    End Select
                Loop
            End If
            gdbRD.Close()

            ' If a partner id was found and it differs from this unit, the routine returns with no
            ' output and with intCnt and mintPQPageNo unchanged; for example, unit 12 whose row
            ' names 10 is skipped, while unit 10, or a unit with no match (id 0), goes on.
            If intHontaiBuzaiID > 0 And intBuzaiID <> intHontaiBuzaiID Then
                Exit Sub
            End If
        End If
        ' With PQ_LocalDel set and in local mode, only the first tblPQDuct row is read; OutFlg 1
        ' together with OutPage 0 means this unit produces no sheet.
        If KankiSitei_D.PQ_LocalDel = 1 Then    'V1.2.5
            '入力のある場合は出力しない。
            Dim intTyoutou As Short = 0
            Dim intExhaust As Short = 0
            If mintPQLocalSw = 1 Then           '局所のみ対象
                intBuzaiID = CIntSafty(frmMain.flexSystem2.Item(intH, HontaiIndex.BuzaiID))

                gcmd.CommandText = "SELECT * FROM tblPQDuct WHERE BuzaiID=" & intBuzaiID & " AND LocalSW=" & mintPQLocalSw & " ORDER BY RecNo"
                gdbRD = gcmd.ExecuteReader
                If gdbRD.HasRows = False Then
                Else
                    Do While gdbRD.Read = True
                        intTyoutou = CIntSafty(gdbRD.Item("OutPage").ToString)
                        intExhaust = CIntSafty(gdbRD.Item("OutFlg").ToString)
                        Exit Do
                    Loop
                End If
                gdbRD.Close()

                If intExhaust = 1 And intTyoutou = 0 Then
                    Exit Sub
                End If
            End If
        End If
        ' mintPQPageNo is advanced only at the end of a printed page, so +1 shows the page being
        ' made; in local mode the count is offset by mintLocalPQPageNo, e.g. 5 and 3 show page 3.
        If mintPQLocalSw = 1 Then
            frmMain.lblProcess.Text = "換気計算書 PQ計算書（局所）出力中 " & vbCrLf & (mintPQPageNo - mintLocalPQPageNo + 1) & "/" & mintPQPageAll_1
        Else
            frmMain.lblProcess.Text = "換気計算書 PQ計算書（常時）出力中 " & vbCrLf & (mintPQPageNo + 1) & "/" & mintPQPageAll_0
        End If
        frmMain.fraMess.BringToFront()
        ' DoEvents lets the label and message frame repaint before the long Excel work blocks the
        ' UI.
        Application.DoEvents()
        frmMain.Cursor = Cursors.WaitCursor
        ' Grid values are assigned to Short by column number (7 FD id, 8 room id, 28 kind, 19
        ' count, 20 depth, 29 D number), which relies on Option Strict Off conversion.
        FdBuzaiID = frmMain.flexSystem2.Item(intH, 7)
        intRoomBuzaiID = frmMain.flexSystem2.Item(intH, 8)
        intBuzaiKbn = frmMain.flexSystem2.Item(intH, 28)
        intNum = frmMain.flexSystem2.Item(intH, 19)
        intDepth = frmMain.flexSystem2.Item(intH, 20)
        gintDNo = frmMain.flexSystem2.Item(intH, 29)
        ' A depth of 0 is treated as 1 before it is passed to GetNonDuctQ.
        If intDepth = 0 Then intDepth = 1
        strHinban = frmMain.flexSystem2.Item(intH, 1)
        If Trim(frmMain.flexSystem2.Item(intH, 21)) <> "" Then
            strHinban = strHinban & frmMain.flexSystem2.Item(intH, 21)
        End If
        strLinkFile = ""
        strLinkFile = Trim(frmMain.flexSystem2.Item(intH, 32))

        strAreaName = ""

        intCChar = 1
        ' Searches column 2 of flexBuzai from row 1 for the room's BuzaiID; -1 means not found,
        ' which leaves floor, room name and area name empty.
        intRoomRow = frmMain.flexBuzai.FindRow(CStr(intRoomBuzaiID), 1, 2, False, True, False)
        If intRoomRow <> -1 Then
            strFloor = frmMain.flexBuzai.Item(intRoomRow, 12)
            strRoomName = frmMain.flexBuzai.Item(intRoomRow, 13)

            ''2006/3/23追記
            intCChar = CIntSafty(frmMain.flexBuzai.Item(intRoomRow, BuzaiIndex.AreaNo))
            ' An area number of 0 is shown as 1, and the number is made full-width, so AreaNo 3
            ' gives "共用３"; ApplyKbn 2 replaces this with "個別".
            If intCChar = 0 Then intCChar = 1
            strAreaName = "共用" & StrConv(intCChar, VbStrConv.Wide, 0)
            If CIntSafty(frmMain.flexBuzai.Item(intRoomRow, BuzaiIndex.ApplyKbn)) = 2 Then
                strAreaName = "個別"
            End If
        End If

        ' The FD is searched in column 1 starting just below the room row (from row 0 when the
        ' room was not found); a hit on the room row itself counts as no FD.
        intFdRow = frmMain.flexBuzai.FindRow(CStr(FdBuzaiID), intRoomRow + 1, 1, False, True, False)
        If intFdRow = -1 Or intFdRow = intRoomRow Then
            intFdRow = -1
            strFDHinban = ""
        Else
            strFDHinban = frmMain.flexBuzai.Item(intFdRow, 3)

        End If

        '非ダクトのQを取得
        intErrPoint = 1
        Call GetNonDuctQ(strHinban, strFDHinban, sngQ1, sngQ0, sngQ2, intDepth, intNum, strNoti)
        ' Whatever GetNonDuctQ leaves in sngQ1 replaces sngQ0, so only that value is used as the
        ' static pressure in E3 and D27 and as the input to CalcDuctPipe.
        sngQ0 = sngQ1
        intErrPoint = 2

        '帳票用注記事項を取得
        strNoti = GetNotiNew(FdBuzaiID, strHinban)
        intErrPoint = 3

        Dim intPWidth As Short, intPHeight As Short
        Dim strPictFile As String
        Dim strPictCell As String
        intPWidth = frmMain.picPQ_1.Width
        intPHeight = frmMain.picPQ_1.Height
        intErrPoint = 4

        ' マルチ結露画像ファイルの取得
        strFile = ""
        ' An empty file name means no PQ image for this unit; the whole sheet block is then
        ' skipped and the routine ends after closing frmHinPQDuct.
        strFile = GetPipePQ(strHinban, strFDHinban, strNoti)
        If gIni.intTASKMode = 2 Then        '2016/07/13
            If strFile = "" Then
                MsgBox("PQ画像取得失敗" & vbCrLf & strHinban & " + " & strFDHinban)
            Else
                MsgBox("PQ画像= " & strFile)
            End If
        End If

        If strFile <> "" Then
            'V1.1.4 ------
            strBkName = "BP排気P8"
            '-------

            '名前付ける時に禁則文字を_に置き換えておく
            If Not chkKanriNo(strRoomName) Then
                For intCnt2 As Short = 1 To strRoomName.Length()
                    Dim strMojiret As String = Mid(strRoomName, intCnt2, 1)
                    Select Case strMojiret
                        Case "\", "/", ":", ".", ";", "*", "?", """", "<", ">", "|"
                            Mid(strRoomName, intCnt2, 1) = "_"
                    End Select
                Next
            End If

            ' Builds the sheet name from intCnt+1 and cuts it to Excel's 31-character limit; while
            ' CkExSheetName rejects the name, intCnt is raised and the name rebuilt, e.g.
            ' "(1)1F-Room" then "(2)1F-Room", and the caller sees the raised count because intCnt
            ' is ByRef.
            Do
                If mintPQLocalSw = 0 Then
                    strShtName = "(" & Trim(Str(intCnt + 1)) & ")" & strFloor & "-" & strRoomName
                    'V1.1.4 ------
                    strShtCap = "B排気1"
                    '-------
                Else
                    strShtName = "(局所)(" & Trim(Str(intCnt + 1)) & ")" & strFloor & "-" & strRoomName
                    'V1.1.4 ------
                    strShtCap = "Bプラン図"
                    '-------
                End If

                If strShtName.Length > 31 Then strShtName = strShtName.Substring(0, 31)
                If Not CkExSheetName(strShtName) Then
                    intCnt = intCnt + 1
                Else
                    Exit Do
                End If
            Loop
            ' Every later xlsSheet write depends on this open succeeding; on failure the routine
            ' returns before any cell is written or the page counter moves.
            If ExSheetOpen2(strBkName, strShtName, strShtCap) = False Then
                Exit Sub
            End If

            Dim intPaipe_All As Short
            intPaipe_All = 0

            ' A result of 1 from IsPaipe_All_In marks the unit as supply; this chooses the B2
            ' heading and later intTyoutou1_2, which selects the CalcDuctPipe mode and which
            ' tblHinbanD A3 column is read.
            If IsPaipe_All_In(gintDNo) = 1 Then
                intPaipe_All = 1
            End If

            Dim strC8b As String, strC12b As String
            If mintPQLocalSw = 0 Then
                If intPaipe_All = 1 Then
                    strC12b = "■給気用計算シート　"
                Else
                    strC12b = "■排気用計算シート　"
                End If
            Else
                If intPaipe_All = 1 Then
                    strC12b = "■(局所)給気用計算シート　"
                Else
                    strC12b = "■(局所)排気用計算シート　"
                End If
            End If

            strC8b = GetHinban_P(strHinban)
            If Trim(strFDHinban) <> "" Then
                xlsSheet.cells(2, 2) = strC12b & "  " & strC8b & " + " & strFDHinban
            Else
                xlsSheet.cells(2, 2) = strC12b & "  " & strC8b
            End If

            '-------------------------
            'V1.2.3　局所は空白　
            '      最終的に排気風量から給排気と判定し空白に罫線
            '-------------------------
            If mintPQLocalSw = 1 Then
                '給排気は後で
                xlsSheet.cells(3, 9) = ""
            Else
                xlsSheet.cells(3, 9) = strAreaName
            End If

            Dim intTyoutousaki As Short
            Dim strC12 As String
            Dim strC13 As String
            Dim intPage As Short
            Dim intDNo As Short
            intDNo = 0
            intPage = 0
            strC12 = ""
            strC13 = ""
            intTyoutousaki = 0
            Select Case mintPQLocalSw
                Case 0   '常時
                    If KankiSitei_D.PQ_24hAgg = 1 Then
                        intPage = 1
                    End If
                Case 1   '局所
                    If KankiSitei_D.PQ_LocalAgg = 1 Then
                        intPage = 1
                    End If
            End Select
            ' Under the same aggregation rule, the first tblPQDuct row is read again; when its
            ' SameBuzaiID equals this unit's own id, getSameOutString supplies the texts that
            ' replace the link file in I4 and the floor in I5, shrunk to fit.
            If intPage = 1 Then
                intTyoutousaki = CIntSafty(frmMain.flexSystem2.Item(intH, HontaiIndex.BuzaiID))
                gcmd.CommandText = "SELECT * FROM tblPQDuct WHERE BuzaiID=" & intTyoutousaki & " AND LocalSW=" & mintPQLocalSw & " ORDER BY RecNo"
                gdbRD = gcmd.ExecuteReader
                If gdbRD.HasRows = False Then
                Else
                    Do While gdbRD.Read = True
                        intDNo = CIntSafty(gdbRD.Item("SameBuzaiID").ToString)
                        Exit Do
                    Loop
                End If
                gdbRD.Close()
                If intTyoutousaki = intDNo Then
                    '相手もある場合
                    Call getSameOutString(mintPQLocalSw, intDNo, strC12, strC13)
                End If
            End If

            xlsSheet.cells(4, 9) = strLinkFile
            If Trim(strC12) <> "" Then
                xlsSheet.cells(4, 9) = strC12
                With xlsSheet.Range("I4")
                    .ShrinkToFit = True
                End With
            End If

            xlsSheet.cells(5, 9) = strFloor
            If Trim(strC13) <> "" Then
                xlsSheet.cells(5, 9) = strC13
                With xlsSheet.Range("I5")
                    .ShrinkToFit = True
                End With
            End If

            xlsSheet.cells(6, 9) = Trim(L_W.KanriNo)

            '20210729_VerUPVB
            '部屋名記述時に禁則文字は_に置き換える
            xlsSheet.cells(7, 9) = strRoomName

            '2番目の部屋名（接続系統の連番１）
            If Trim(strC13) <> "" Then
                xlsSheet.cells(7, 9) = Trim(xlsSheet.cells(7, 9).value) & "、他"
                With xlsSheet.Range("I7")
                    .ShrinkToFit = True
                End With
            End If

            '20210729_VerUPVB
            '風量計算書のシートに記号名を表示するための処理
            '部屋名記述時に禁則文字は_に置き換える
            xlsSheet.cells(12, 7) = strRoomName     '2019/10/10

            '----- 2005/04/14 ---->
            '風量計算書の局所の分岐条件　給気２　排気１とする

            Dim intPage2 As Short
            Dim intDNo2 As Short
            intDNo2 = 0
            intPage2 = 0

            Select Case mintPQLocalSw
                Case 0   '常時
                    If KankiSitei_D.PQ_24hAgg = 1 Then
                        intPage2 = 1
                    End If
                Case 1   '局所
                    If KankiSitei_D.PQ_LocalAgg = 1 Then
                        intPage2 = 1
                    End If
            End Select

            If intPage2 = 1 Then
                intTyoutousaki = 0
                intTyoutousaki = CIntSafty(frmMain.flexSystem2.Item(intH, HontaiIndex.BuzaiID))
                gcmd.CommandText = "SELECT * FROM tblPQDuct WHERE BuzaiID=" & intTyoutousaki & " AND LocalSW=" & mintPQLocalSw & " ORDER BY RecNo"
                gdbRD = gcmd.ExecuteReader
                If gdbRD.HasRows = False Then
                Else
                    Do While gdbRD.Read = True
                        intDNo2 = CIntSafty(gdbRD.Item("SameBuzaiID").ToString)
                        Exit Do
                    Loop
                End If
                gdbRD.Close()

                ' Repeats the same lookup for G12: if this unit owns the shared page, "、他" is
                ' appended unless the cell is empty or holds "本体吸込み".
                If intTyoutousaki = intDNo2 Then
                    '相手もある場合
                    Select Case Trim(xlsSheet.cells(12, 7).value)
                        Case "" '相手側が無い場合は何もしない
                        Case "本体吸込み"
                        Case Else
                            xlsSheet.cells(12, 7) = Trim(xlsSheet.cells(12, 7).value) & "、他"
                    End Select
                End If

            End If
            '----- 2005/04/14 <----

            xlsSheet.cells(3, 5) = Format(sngQ0, "0.00")

            'Ver
            xlsSheet.cells(1, 10) = L_W.VerNo

            ' The form is put into its initial state before its inputs are set to fixed values
            ' (0.02, 0.22, 0, 0) and the product codes, all ahead of the CalcDuctPipe call.
            frmHinPQDuct.Tag = "Initialize"
            frmHinPQDuct.InitilizeControls()

            Dim sngNum As Single
            Dim sngQ As Single
            Dim sngPa As Single
            Dim intKijyunTemp As Short
            'V1.1.4 -------------------------
            If intPaipe_All = 1 Then
                intTyoutou1_2 = 1
            Else
                intTyoutou1_2 = 0
            End If
            'V1.1.4 -------------------------

            sngNum = 0.02
            sngQ = 0.22
            sngPa = 0#
            intKijyunTemp = 0

            'V1.1.4 ------------------------------------------------------
            frmHinPQDuct.lblHinban.Text = strHinban
            frmHinPQDuct.lblFDHinban.Text = strFDHinban

            frmHinPQDuct.txtInput(0).Text = sngNum
            frmHinPQDuct.txtInput(1).Text = sngQ
            frmHinPQDuct.txtInput(2).Text = sngPa
            frmHinPQDuct.txtInput(3).Text = intKijyunTemp
            frmHinPQDuct.mintKikiType = intBuzaiKbn
            'V1.1.4 ------------------------------------------------------

            'V1.1.4------------------------------------------------------
            Dim sngP1 As Single
            ' sngP1 receives the result that is written as total pressure in D28, beside the
            ' static pressure sngQ0 in D27.
            CalcDuctPipe(1, intTyoutou1_2, sngQ0, sngP1)


            '計算結果を部屋ダクト計算書(Excel 2枚目)にコピー
            Dim intCol As Short
            ' Rows 9 to 15 of column 2 of flexDuctCalc are copied to rows 14 to 20 of column 7
            ' (G); the grid is read only after CalcDuctPipe, so the values come from that call.
            With frmHinPQDuct.flexDuctCalc

                'Excel換気ウィンドウ座標を指定　＊＊仮定数値
                gintXls_P = 7

                '【部屋ダクト計算】空試験静圧%
                intCol = 2
                xlsSheet.cells(14, gintXls_P) = .Item(9, intCol)
                '【部屋ダクト計算】空試験風速%(m/s)
                xlsSheet.cells(15, gintXls_P) = .Item(10, intCol)
                '【部屋ダクト計算】空試験風量%(N.m2/h)
                xlsSheet.cells(16, gintXls_P) = .Item(11, intCol)
                '【部屋ダクト計算】流入損失%(Pa)
                xlsSheet.cells(17, gintXls_P) = .Item(12, intCol)
                '【部屋ダクト計算】抵抗%(Pa)
                xlsSheet.cells(18, gintXls_P) = .Item(13, intCol)
                '【部屋ダクト計算】定圧%(Pa)
                xlsSheet.cells(19, gintXls_P) = .Item(14, intCol)
                '【部屋ダクト計算】動圧%(Pa)
                xlsSheet.cells(20, gintXls_P) = .Item(15, intCol)

            End With
            '20210729_VerUPVB
            xlsSheet.cells(13, 3) = strHinban
            If Trim(strFDHinban) <> "" Then
                xlsSheet.cells(15, 2) = strFDHinban
            End If

            '全圧
            xlsSheet.cells(28, 4) = Format(sngP1, "0.00")           'V1.2.4
            '静圧
            xlsSheet.cells(27, 4) = Format(sngQ0, "0.00")           'V1.2.4
            '周波数
            xlsSheet.cells(53, 2) = L_W.Hz & "Hz"
            'Notice
            xlsSheet.cells(53, 3) = strNoti

            ' The image is copied over a fixed work file, inserted at B30 with size 0, then scaled
            ' by 1 relative to the original size to restore its natural size; the work copy is
            ' deleted afterwards.
            strPictFile = gIni.strWorkFolder & "\PQImage.jpg"

            My.Computer.FileSystem.CopyFile(strFile, strPictFile, True)

            'PQグラフ用画像を貼りこむ
            'ピクチャーサイズ小
            strPictCell = "B30"

            With xlsSheet.Shapes.AddPicture(FileName:=strPictFile, LinkToFile:=False, SaveWithDocument:=True, _
                Left:=CSng(xlsSheet.Range(strPictCell).Left), Top:=CSng(xlsSheet.Range(strPictCell).top), Width:=0, Height:=0)
                .ScaleHeight(1, -1)
                .ScaleWidth(1, -1)
            End With

            If My.Computer.FileSystem.FileExists(strPictFile) Then
                My.Computer.FileSystem.DeleteFile(strPictFile)
            End If

            ' intCnt moves past this sheet's number so the next sheet is numbered after it.
            intCnt += 1


        End If      '対象機器の判定20ACの登録がないなど
        ' frmHinPQDuct is closed and disposed with errors ignored, on both the printed and
        ' no-image paths; On Error GoTo 0 then turns handling off, so errors in the page footer go
        ' to the caller.
        On Error Resume Next
        frmHinPQDuct.Close()     '2151用
        frmHinPQDuct.Dispose()    '2151用
        On Error GoTo 0

        If strFile = "" Then
            '対象機器ではない
            Exit Sub
        End If

        ' Ａ列のページ番号
        Dim CELLNOROW1 As Short = 61
        Dim CELLNOCOL1 As Short = 2

        'V1.2.0

        xlsSheet.cells(CELLNOROW1, CELLNOCOL1) = mstrPQKaisyaName

        '2007/02/23追記　　風量計算書の型式の列を文字列にする！
        Dim CELLNOROW3 As Short = 61
        Dim CELLNOCOL3 As Short = 11
        Dim strCellAddress As String = ""
        ' K61 is made a right-aligned text cell; the counter is raised before writing, so the text
        ' shows the count including this page, e.g. "ﾍﾟｰｼﾞNo. 1" when it started at 0.
        strCellAddress = "K" & CELLNOROW3 & ":K" & CELLNOROW3
        xlsSheet.Range(strCellAddress).NumberFormatLocal = "@"                    '文字列にする
        xlsSheet.Range(strCellAddress).HorizontalAlignment = -4152                 '右揃え

        '2014/01/06
        mintPQPageNo = mintPQPageNo + 1
        strCellAddress = "ﾍﾟｰｼﾞNo. " & mintPQPageNo
        xlsSheet.cells(CELLNOROW3, CELLNOCOL3) = strCellAddress

        ' PaperSize  A3(8)
        Dim intA3_SA As Short
        intA3_SA = 0
        ' The first tblHinbanD row for the room's BuzaiID decides A3 output, reading A3Out_SA for
        ' supply or A3Out_RA for exhaust; 1 sets paper 8 with orientation 1 (portrait).
        gcmd.CommandText = "SELECT * FROM tblHinbanD WHERE BuzaiID=" & intRoomBuzaiID & " ORDER BY BuzaiID"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read = True
                If intTyoutou1_2 = 1 Then
                    intA3_SA = CIntSafty(gdbRD.Item("A3Out_SA").ToString)
                Else
                    intA3_SA = CIntSafty(gdbRD.Item("A3Out_RA").ToString)
                End If
                Exit Do
            Loop
        End If
        gdbRD.Close()
        If intA3_SA = 1 Then
            With xlsSheet.PageSetup
                .PaperSize = CShort(8)
                .Orientation = CShort(1)
            End With
        End If

        Exit Sub

' In task mode 2 the handler shows the error number plus the values recorded for the stage in
' intErrPoint before deciding how to continue.
PrintPipeErr:
        If gIni.intTASKMode = 2 Then
            strMsg = ""
            strMsg = "Err.Number=" & Err.Number & " intErrClip=" & intErrClip
            Select Case intErrPoint
                Case 1
                    strMsg = strMsg & vbCrLf & "strHinban = " & strHinban & vbCrLf & "strFloor = " & strFloor & vbCrLf & "strRoomName = " & strRoomName & vbCrLf & "strFDHinban = " & strFDHinban
                Case 2
                    strMsg = strMsg & vbCrLf & "GetNonDuctQ()完了 " & vbCrLf & "sngQ0 = " & sngQ0
                Case 3
                    strMsg = strMsg & vbCrLf & "strNoti = " & strNoti
                Case 4
                    strMsg = strMsg & vbCrLf & "intWidth = " & intPWidth & vbCrLf & "intHeight = " & intPHeight
            End Select
            MsgBox(strMsg)
        End If

        ' This error number resumes at the next statement with no message to the user.
        If Err.Number = -2147417851 Then
            Resume Next     'goto ｽｷｯﾌﾟ
        End If
        If intErrClip = 1 And Err.Number = 5 Then
            MsgBox("換気計算ｼｰﾄにPQｸﾞﾗﾌを描画できませんでした。" & vbCrLf & vbCrLf & _
                   "　ｸﾘｯﾌﾟﾎﾞｰﾄﾞが使用可能の状態にありません。" & vbCrLf & _
                   "　ｸﾘｯﾌﾟﾎﾞｰﾄﾞを使用できる環境にしてから、再度実行して下さい。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
            intErrClip = 0
            Resume Next
        End If

        ' Other errors are passed to ErrMsg; True resumes at the next statement, False falls
        ' through to End Sub and leaves the routine.
        If ErrMsg(Err.Number, "PrintPQPipe_80") Then
            Resume Next     'goto ｽｷｯﾌﾟ
        End If
    End Sub


End Module
