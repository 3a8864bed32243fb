' Validates the air-conditioning system drawn on the main form. It takes the air-conditioner units
' listed in the system grid and follows each unit's port connections through the point grid.
' Connected parts are checked against master tables, and the code confirms that upper and lower
' units come in matching pairs. Connections are followed by repeatedly asking GetAite for the
' neighbour of a line and port until a stopping kind is met or AiteX comes back as 9999. The
' system, point and part grids and the shape collection are shared form state. On the first
' failing rule a message is shown, the offending shape is selected and shown on its drawing tab in
' mode 2, and False is returned.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "  空調機室内ユニット接続チェック"
    ''' <summary>
    ''' Returns True when every air-conditioner check passes or no air-conditioner rows exist, and
    ''' False after reporting the first failure. Index is the drawing tab whose view is repainted;
    ''' it is replaced by the current drawing when the faulty shape lies on another tab.
    ''' </summary>
    Private Function chkAirSetuzoku(ByVal Index As Short) As Boolean
        Dim intRtn As Boolean = False

        ' These five arrays are sized at the pair check near the end and are indexed in parallel
        ' by pair position.
        Dim UpKikiFlg_N() As Integer
        Dim DownKikiFlg_N() As Integer
        Dim UpKikiCnt() As Short
        Dim DownKikiCnt() As Short
        Dim CngIndex() As String
        ' BunruiKiki and Buf are built in the same loop from the same rows, so element n of each
        ' refers to the same air-conditioner unit. The pair check at the end relies on that
        ' alignment.
        Dim BunruiKiki As String = ""
        Dim BuzaiSu As Short = 0
        Dim Buzai() As String = {}
        Dim BuzaiIndex As Short = 0
        Dim Buf As String = ""
        Dim BKC() As String = {}
        Dim BKSu As Short = 0
        Dim BKIndex As Short = 0
        Dim BuzaiBk As String = ""
        Dim str1 As String = ""
        Dim GrillBuf As String = ""
        Dim AiteSa1 As String = ""
        Dim AiteSa2 As String = ""
        Dim AiteSa3 As String = ""
        Dim AiteSa4 As String = ""
        Dim AiteKubunSa1 As String = ""
        Dim AiteKubunSa2 As String = ""
        Dim AiteKubunSa3 As String = ""
        Dim AiteKubunSa4 As String = ""
        Dim SpSu As Short = 0
        Dim BuzaiSp() As String = {}
        Dim SpIndex As Short = 0
        Dim HN As String = ""
        Dim k As Short = 0
        Dim Line As Short = 0
        Dim Zcnt As Short = 0
        Dim RowIndex As Short = 0
        Dim BuzaiRow As Short = 0
        Dim KikiFlg_N As Integer = 0
        Dim RtnComment As String = ""
        Dim mcolZukeis1 As Zukei = Nothing
        Dim mcolZukeis2() As String = {}
        Dim BuzaiHd() As String = {}
        Dim sZoomID As Short = 0

        Dim KaisuX, KaisuY As Short
        Dim AiteX, AiteY As Short
        Dim Kaisu, SplitSu, KubunSu, NgIndex, SAKaisu As Short
        Dim ChamberFlg, GroupNo, KikiChk, SA1VAV, SaNo, Mode As Short
        Dim VAVDosu, BKBuf, BranchHin, VavHin As String

        '空調機の行を抽出する
        For k = 1 To flexSystem.Rows.Count - 1

            ' IsAir is asked about the flag in column 30, and only rows where it returns 1 are
            ' kept. The line number is taken from column 9 and the flag itself from column 30.
            If basKikiFlg_N.IsAir(CInt(flexSystem(k, 30))) = 1 Then
                If BunruiKiki <> "" Then
                    BunruiKiki = BunruiKiki & "," & flexSystem(k, 9)
                Else
                    BunruiKiki = BunruiKiki & flexSystem(k, 9)
                End If
                If Buf <> "" Then
                    Buf = Buf & "," & flexSystem(k, 30)
                Else
                    Buf = Buf & flexSystem(k, 30)
                End If
            End If
        Next k

        ' With no air-conditioner rows nothing is checked, and execution falls through to return
        ' True.
        If Trim(BunruiKiki) = "" Then
        Else

            '機器を分類する
            BuzaiSu = SplitStringByDelimiter(BunruiKiki, Buzai, ",")

            SAKaisu = 0

            ' Each pass checks one air-conditioner unit. Any failure leaves through
            ' chkAirSetuzokuEXIT, so later units are checked only after earlier ones pass.
            For BuzaiIndex = 0 To BuzaiSu - 1

                Line = CIntSafty(Buzai(BuzaiIndex))

                'フレキシブルダクトの系統を抽出
                Zcnt = flexPoint.FindRow(CStr(Line), 1, 0, False, True, False)

                ' KaisuX stays 0 if the unit has no OA port row. After the loop, that 0 is what
                ' separates a unit without an OA port from one whose OA chain reaches no connected
                ' device.
                KaisuX = 0
                KaisuY = 0

                ' The scan starts at the first point row found for this line. Only rows whose
                ' column 0 equals the line are considered; column 5 gives the port type and column
                ' 1 the port number.
                For RowIndex = Zcnt To flexPoint.Rows.Count - 1

                    str1 = ""
                    BuzaiBk = ""
                    GrillBuf = ""
                    AiteSa1 = ""
                    AiteSa2 = ""
                    AiteSa3 = ""
                    AiteSa4 = ""
                    AiteKubunSa1 = ""
                    AiteKubunSa2 = ""
                    AiteKubunSa3 = ""
                    AiteKubunSa4 = ""

                    If flexPoint(RowIndex, 0) = Line Then
                        If flexPoint(RowIndex, 5) = "OA" Then
                            ' The walk starts from the unit's own line and OA port, and str1
                            ' records the line numbers visited.
                            KaisuX = CShort(flexPoint(RowIndex, 0))
                            KaisuY = CShort(flexPoint(RowIndex, 1))
                            str1 = CStr(KaisuX)

                            ' Each step asks GetAite for the neighbour of the current line and
                            ' port. The walk ends when AiteX is 9999, or on kind D, V or v, where
                            ' the neighbour's line is kept in BuzaiBk as the connected device. It
                            ' also ends on kinds A, a, H, h, X or Y, which leave BuzaiBk empty.
                            While (1 = 1)

                                'OA側の相手機器を取得する
                                GetAite(KaisuX, KaisuY, AiteX, AiteY, HN, 1)

                                If AiteX = 9999 Then
                                    Exit While
                                End If

                                str1 = str1 & "," & AiteX

                                If HN = "D" Or HN = "V" Or HN = "v" Then
                                    BuzaiBk = CStr(AiteX)
                                    Exit While
                                Else
                                    If HN = "A" Or HN = "a" Or _
                                       HN = "H" Or HN = "h" Or _
                                       HN = "X" Or HN = "Y" Then
                                        Exit While
                                    End If
                                End If

                                KaisuX = AiteX
                                KaisuY = AiteY
                            End While
                            ' Only the first OA row of the unit is walked; the jump skips any
                            ' further rows for the same line.
                            GoTo chkAirSetuzokuLOOPEXIT

                        End If
                    End If
                Next RowIndex
chkAirSetuzokuLOOPEXIT:

                'OA側に接続された機器の機器フラグを確認する
                KikiChk = 0

                ' For the device check, the connected device's part number is read from column 3
                ' of its part-grid row, which is located by line in column 2. Its flag then comes
                ' from GetKikiFlg_N.
                If BuzaiBk <> "" Then
                    BKBuf = ""

                    Line = CIntSafty(BuzaiBk)

                    BuzaiRow = flexBuzai.FindRow(CStr(Line), 1, 2, False, True, False)
                    BKBuf = flexBuzai(BuzaiRow, 3)

                    KikiFlg_N = GetKikiFlg_N(BKBuf)

                    '機器フラグが接続可能な範囲内かを確認する
                    gcmdMst.CommandText = "select * from MstHinS11 ORDER BY MIN_KikiFlg_N"
                    ' Each MstHinS11 row gives an inclusive MIN_KikiFlg_N to MAX_KikiFlg_N range.
                    ' The device passes if any row contains its flag; for example, flag 150 passes
                    ' a row 100..199, and the scan stops there. An empty table leaves KikiChk at
                    ' 0, so the device is rejected.
                    gdbRDMst = gcmdMst.ExecuteReader
                    If Not gdbRDMst.HasRows Then
                        'レコードが存在しないと判断
                    Else
                        While gdbRDMst.Read
                            If KikiFlg_N >= CLngSafty(gdbRDMst("MIN_KikiFlg_N")) And _
                               KikiFlg_N <= CLngSafty(gdbRDMst("MAX_KikiFlg_N")) Then
                                KikiChk = 1
                                Exit While
                            End If
                        End While

                    End If
                    ' The shared reader is closed on both outcomes before gcmdMst is used again.
                    gdbRDMst.Close()

                    ' The failure message names the device's part number. The device's own shape
                    ' is highlighted, not the unit's, because Line still holds the device's line.
                    If KikiChk = 0 Then

                        RtnComment = "空調機に接続不可能な機器が接続されています。" & vbNewLine & "　品番：" & BKBuf
                        MsgBox(RtnComment, MsgBoxStyle.Information, "判定")

                        '該当する図形を選択状態にセットする
                        RowIndex = flexPoint.FindRow(CStr(Line), 1, 0, False, True, False)

                        ' This selection step is repeated for each rule below. Every shape in the
                        ' 1-based mcolZukeis collection whose comma-separated strStrings field 6
                        ' equals the point row's line is marked selected. sZoomID keeps the
                        ' drawing ID of the last such shape.
                        For Zcnt = 1 To mcolZukeis.Count

                            mcolZukeis1 = mcolZukeis.Item(Zcnt)

                            SplitSu = SplitStringByDelimiter(mcolZukeis1.strStrings, mcolZukeis2, ",")
                            If CIntSafty(mcolZukeis2(6)) = flexPoint(RowIndex, 0) Then
                                mcolZukeis1.blnSelect = True
                                sZoomID = mcolZukeis1.intZumenID
                            End If

                            mcolZukeis1 = Nothing
                        Next Zcnt

                        ' Column 10 of the flagged point row is set to -1.
                        flexPoint(RowIndex, 10) = -1

                        ' Drawing IDs are 1-based and tab indexes 0-based, so drawing 3 is tab 2.
                        ' If the shape was found on another tab, that tab is selected, and Index
                        ' is reread from L_W.ZumenID so the repaint targets the drawing now shown.
                        If sZoomID - 1 <> Index Then
                            If sZoomID > 0 Then
                                TabControl.SelectedIndex = sZoomID - 1
                                Index = L_W.ZumenID - 1
                            End If
                        End If

                        ' Mode 2 is passed to ChangeMode before the view for Index is repainted
                        ' and False is returned.
                        Mode = 2
                        ChangeMode(Mode)
                        leadMain(Index).ForceRepaint()
                        GoTo chkAirSetuzokuEXIT
                    End If
                Else
                    ' No device was found. A unit without an OA port row (KaisuX still 0) is let
                    ' through. A unit whose OA chain ended elsewhere is reported and highlighted
                    ' by its own line.
                    If KaisuX = 0 Then
                        SAKaisu = 1
                    Else
                        RtnComment = "空調機に熱交換器が接続されていません。"
                        MsgBox(RtnComment, MsgBoxStyle.Information, "判定")

                        Line = CIntSafty(Buzai(BuzaiIndex))

                        '該当する図形を選択状態にセットする
                        RowIndex = flexPoint.FindRow(CStr(Line), 1, 0, False, True, False)

                        For Zcnt = 1 To mcolZukeis.Count

                            mcolZukeis1 = mcolZukeis.Item(Zcnt)

                            SplitSu = SplitStringByDelimiter(mcolZukeis1.strStrings, mcolZukeis2, ",")
                            If CIntSafty(mcolZukeis2(6)) = flexPoint(RowIndex, 0) Then
                                mcolZukeis1.blnSelect = True
                                sZoomID = mcolZukeis1.intZumenID
                            End If

                            mcolZukeis1 = Nothing

                        Next Zcnt

                        flexPoint(RowIndex, 10) = -1

                        If sZoomID - 1 <> Index Then
                            If sZoomID > 0 Then
                                TabControl.SelectedIndex = sZoomID - 1
                                Index = L_W.ZumenID - 1
                            End If
                        End If

                        Mode = 2
                        ChangeMode(Mode)

                        leadMain(Index).ForceRepaint()
                        GoTo chkAirSetuzokuEXIT
                    End If
                End If

                'SA接続口の系統が分岐していないかを確認する
                If BuzaiBk <> "" Then
                    ' For the branch check, the walk starts from the connected device's first SA
                    ' port with the same stopping rules as the OA walk. Any kind C, c, B or T met
                    ' before the end is rejected.
                    BranchHin = ""

                    Line = CIntSafty(BuzaiBk)

                    Zcnt = flexPoint.FindRow(CStr(Line), 1, 0, False, True, False)

                    For RowIndex = Zcnt To flexPoint.Rows.Count - 1

                        str1 = ""
                        If flexPoint(RowIndex, 0) = Line Then
                            If flexPoint(RowIndex, 5) = "SA" Then
                                KaisuX = flexPoint(RowIndex, 0)
                                KaisuY = flexPoint(RowIndex, 1)

                                While (1 = 1)

                                    GetAite(KaisuX, KaisuY, AiteX, AiteY, HN, 1)

                                    If AiteX = 9999 Then
                                        Exit While
                                    Else
                                        If HN = "D" Or HN = "V" Or HN = "v" Then
                                            Exit While
                                        Else
                                            If HN = "C" Or HN = "c" Or HN = "B" Or HN = "T" Then
                                                BuzaiRow = flexBuzai.FindRow(CStr(Line), 1, 2, False, True, False)
                                                ' The reported part number is the device's, because
                                                ' Line still holds the device line when the part
                                                ' grid is searched.
                                                BranchHin = flexBuzai(BuzaiRow, 3)
                                                RtnComment = "空調機に接続した場合は、SA接続口の系統は分岐できません。" & vbNewLine & "　品番：" & BranchHin
                                                MsgBox(RtnComment, MsgBoxStyle.Information, "判定")

                                                '該当する図形を選択状態にセットする
                                                RowIndex = flexPoint.FindRow(CStr(Line), 1, 0, False, True, False)

                                                ' Same selection and tab switch as in the device
                                                ' check, applied to the device's point row.
                                                For Zcnt = 1 To mcolZukeis.Count

                                                    mcolZukeis1 = mcolZukeis.Item(Zcnt)

                                                    SplitSu = SplitStringByDelimiter(mcolZukeis1.strStrings, mcolZukeis2, ",")
                                                    If CIntSafty(mcolZukeis2(6)) = flexPoint(RowIndex, 0) Then
                                                        mcolZukeis1.blnSelect = True
                                                        sZoomID = mcolZukeis1.intZumenID
                                                    End If

                                                    mcolZukeis1 = Nothing

                                                Next Zcnt

                                                flexPoint(RowIndex, 10) = -1

                                                If sZoomID - 1 <> Index Then
                                                    If sZoomID > 0 Then
                                                        TabControl.SelectedIndex = sZoomID - 1
                                                        Index = L_W.ZumenID - 1
                                                    End If
                                                End If

                                                Mode = 2
                                                ChangeMode(Mode)
                                                leadMain(Index).ForceRepaint()
                                                GoTo chkAirSetuzokuEXIT

                                            Else
                                                If HN = "A" Or HN = "a" Or _
                                                   HN = "H" Or HN = "h" Or _
                                                   HN = "X" Or HN = "Y" Then
                                                    Exit While
                                                End If
                                            End If
                                        End If
                                    End If

                                    KaisuX = AiteX
                                    KaisuY = AiteY
                                End While

                                ' Only the first SA row of the device is walked.
                                GoTo chkAirSetuzokuBreakSA1

                            End If
                        End If
                    Next RowIndex

                End If

chkAirSetuzokuBreakSA1:

                ' Line returns to the unit's own line, which the device and branch checks had
                ' replaced with the device line.
                Line = CIntSafty(Buzai(BuzaiIndex))

                '空調機のSA接続口ごとに接続機器を抽出する
                Zcnt = flexPoint.FindRow(CStr(Line), 1, 0, False, True, False)

                ' For the unit's SA ports, port numbers 2, 3, 4 and 5 in column 1 map to SA1 to
                ' SA4. Each walk builds AiteSaN, the line numbers from the unit onward, and
                ' AiteKubunSaN, the kinds seen. Both strings are led by the unit itself, with "v"
                ' as its kind.
                For RowIndex = Zcnt To flexPoint.Rows.Count - 1

                    str1 = ""

                    If flexPoint(RowIndex, 0) = Line Then

                        'SA1
                        If flexPoint(RowIndex, 5) = "SA" And flexPoint(RowIndex, 1) = 2 Then
                            KaisuX = flexPoint(RowIndex, 0)
                            KaisuY = flexPoint(RowIndex, 1)
                            AiteSa1 = CStr(KaisuX)
                            AiteKubunSa1 = "v"
                            ' The walk stops when AiteX is 9999, or at kinds A, a, H, h, X or Y,
                            ' or at C or c; the stopping neighbour is kept as the last entry. For
                            ' a chain from unit 12 to 15 of kind U and then 20 of kind C, AiteSa1
                            ' becomes "12,15,20" and AiteKubunSa1 "v,U,C".
                            While (1 = 1)

                                GetAite(KaisuX, KaisuY, AiteX, AiteY, HN, 1)

                                If AiteX = 9999 Then
                                    Exit While
                                End If

                                AiteSa1 = AiteSa1 & "," & AiteX
                                AiteKubunSa1 = AiteKubunSa1 & "," & HN

                                If HN = "A" Or HN = "a" Or _
                                   HN = "H" Or HN = "h" Or _
                                   HN = "X" Or HN = "Y" Then
                                    Exit While
                                End If

                                'Cタイプは一旦終了処理
                                If HN = "C" Or HN = "c" Then
                                    Exit While
                                End If

                                KaisuX = AiteX
                                KaisuY = AiteY
                            End While

                        End If

                        'SA2
                        If flexPoint(RowIndex, 5) = "SA" And flexPoint(RowIndex, 1) = 3 Then
                            ' SA2, SA3 and SA4 repeat the SA1 walk for ports 3, 4 and 5 into their
                            ' own strings. A port that does not exist leaves its kind string
                            ' empty.
                            KaisuX = flexPoint(RowIndex, 0)
                            KaisuY = flexPoint(RowIndex, 1)
                            AiteSa2 = CStr(KaisuX)
                            AiteKubunSa2 = "v"
                            While (1 = 1)

                                GetAite(KaisuX, KaisuY, AiteX, AiteY, HN, 1)

                                If AiteX = 9999 Then
                                    Exit While
                                End If

                                AiteSa2 = AiteSa2 & "," & AiteX
                                AiteKubunSa2 = AiteKubunSa2 & "," & HN

                                If HN = "A" Or HN = "a" Or _
                                   HN = "H" Or HN = "h" Or _
                                   HN = "X" Or HN = "Y" Then
                                    Exit While
                                End If

                                If HN = "C" Or HN = "c" Then
                                    Exit While
                                End If

                                KaisuX = AiteX
                                KaisuY = AiteY
                            End While

                        End If

                        'SA3
                        If flexPoint(RowIndex, 5) = "SA" And flexPoint(RowIndex, 1) = 4 Then
                            KaisuX = flexPoint(RowIndex, 0)
                            KaisuY = flexPoint(RowIndex, 1)
                            AiteSa3 = CStr(KaisuX)
                            AiteKubunSa3 = "v"
                            While (1 = 1)

                                GetAite(KaisuX, KaisuY, AiteX, AiteY, HN, 1)

                                If AiteX = 9999 Then
                                    Exit While
                                End If

                                AiteSa3 = AiteSa3 & "," & AiteX
                                AiteKubunSa3 = AiteKubunSa3 & "," & HN

                                If HN = "A" Or HN = "a" Or _
                                   HN = "H" Or HN = "h" Or _
                                   HN = "X" Or HN = "Y" Then
                                    Exit While
                                End If

                                If HN = "C" Or HN = "c" Then
                                    Exit While
                                End If

                                KaisuX = AiteX
                                KaisuY = AiteY
                            End While

                        End If

                        'SA4
                        If flexPoint(RowIndex, 5) = "SA" And flexPoint(RowIndex, 1) = 5 Then
                            KaisuX = flexPoint(RowIndex, 0)
                            KaisuY = flexPoint(RowIndex, 1)
                            AiteSa4 = CStr(KaisuX)
                            AiteKubunSa4 = "v"
                            While (1 = 1)

                                GetAite(KaisuX, KaisuY, AiteX, AiteY, HN, 1)

                                If AiteX = 9999 Then
                                    Exit While
                                End If

                                AiteSa4 = AiteSa4 & "," & AiteX
                                AiteKubunSa4 = AiteKubunSa4 & "," & HN

                                If HN = "A" Or HN = "a" Or _
                                   HN = "H" Or HN = "h" Or _
                                   HN = "X" Or HN = "Y" Then
                                    Exit While
                                End If

                                If HN = "C" Or HN = "c" Then
                                    Exit While
                                End If

                                KaisuX = AiteX
                                KaisuY = AiteY
                            End While

                        End If
                    End If
                Next RowIndex

                ' Each SA port's kind string is inspected in turn. A string that is exactly "v"
                ' means the port had no neighbour, and that port is skipped.
                ChamberFlg = 0
                SaNo = 0
                VAVDosu = ""
                For SaNo = 1 To 4

                    Select Case SaNo
                        Case 1
                            VAVDosu = AiteKubunSa1
                        Case 2
                            VAVDosu = AiteKubunSa2
                        Case 3
                            VAVDosu = AiteKubunSa3
                        Case 4
                            VAVDosu = AiteKubunSa4
                    End Select

                    If VAVDosu <> "v" Then

                        ' The kinds are split, and ChamberFlg is set to 1 when any of them is C or
                        ' c.
                        SpSu = SplitStringByDelimiter(VAVDosu, BuzaiSp, ",")

                        ChamberFlg = 0
                        'Chamberか否かを判断
                        For SpIndex = 0 To SpSu - 1
                            If BuzaiSp(SpIndex) = "C" Or BuzaiSp(SpIndex) = "c" Then
                                ChamberFlg = 1
                                Exit For
                            End If
                        Next SpIndex

                        ChamberFlg = 1

                        If ChamberFlg = 0 Then

                            Line = CIntSafty(Buzai(BuzaiIndex))

                            RtnComment = "空調機のSA接続口には、チャンバーを接続してください。(SA" & SaNo & ")"
                            MsgBox(RtnComment, MsgBoxStyle.Information, "判定")

                            '該当する図形を選択状態にセットする
                            RowIndex = flexPoint.FindRow(CStr(Line), 1, 0, False, True, False)

                            For Zcnt = 1 To mcolZukeis.Count

                                mcolZukeis1 = mcolZukeis.Item(Zcnt)

                                SplitSu = SplitStringByDelimiter(mcolZukeis1.strStrings, mcolZukeis2, ",")
                                If CIntSafty(mcolZukeis2(6)) = flexPoint(RowIndex, 0) Then
                                    mcolZukeis1.blnSelect = True
                                    sZoomID = mcolZukeis1.intZumenID
                                End If

                                mcolZukeis1 = Nothing
                            Next Zcnt

                            flexPoint(RowIndex, 10) = -1

                            If sZoomID - 1 <> Index Then
                                If sZoomID > 0 Then
                                    TabControl.SelectedIndex = sZoomID - 1
                                    Index = L_W.ZumenID - 1
                                End If
                            End If

                            Mode = 2
                            ChangeMode(Mode)
                            leadMain(Index).ForceRepaint()
                            GoTo chkAirSetuzokuEXIT
                        End If
                    End If
                Next SaNo

                'VAVグリル接続チェック
                'VAVグリルを抽出する
                GrillBuf = ""

                ' For the VAV grille check, the unit's group number is read from column 1 of its
                ' part-grid row.
                GroupNo = 0

                Line = CIntSafty(Buzai(BuzaiIndex))

                BuzaiRow = flexBuzai.FindRow(CStr(Line), 1, 2, False, True, False)
                GroupNo = CShort(flexBuzai(BuzaiRow, 1))

                For BuzaiRow = 1 To flexBuzai.Rows.Count - 1
                    If flexBuzai(BuzaiRow, 1) = GroupNo Then
                        If flexBuzai(BuzaiRow, 4) = "A" Or _
                            flexBuzai(BuzaiRow, 4) = "a" Or _
                            flexBuzai(BuzaiRow, 4) = "X" Then

                            If GrillBuf = "" Then
                                GrillBuf = GrillBuf & flexBuzai(BuzaiRow, 2)
                            Else
                                GrillBuf = GrillBuf & "," & flexBuzai(BuzaiRow, 2)
                            End If
                        End If
                    End If
                Next BuzaiRow

                ' Each grille is walked from its first point row, recording neighbours until AiteX
                ' is 9999, kind D, V or v, or kind C or c. Unlike the SA walks, the grille's own
                ' line is not included, and the stopping neighbour is not recorded.
                SpSu = SplitStringByDelimiter(GrillBuf, BuzaiSp, ",")

                SA1VAV = 0
                For SpIndex = 0 To SpSu - 1

                    Line = CIntSafty(BuzaiSp(SpIndex))

                    RowIndex = flexPoint.FindRow(CStr(Line), 1, 0, False, True, False)
                    KaisuX = flexPoint(RowIndex, 0)
                    KaisuY = flexPoint(RowIndex, 1)

                    AiteSa1 = ""
                    AiteKubunSa1 = ""

                    SA1VAV = 0
                    While (1 = 1)

                        GetAite(KaisuX, KaisuY, AiteX, AiteY, HN, 1)

                        If AiteX = 9999 Then
                            Exit While
                        Else

                            If HN = "D" Or HN = "V" Or HN = "v" Then
                                Exit While
                            End If

                            'Cタイプは一旦終了処理
                            If HN = "C" Or HN = "c" Then
                                Exit While
                            End If

                            If AiteKubunSa1 = "" Then
                                AiteSa1 = AiteSa1 & AiteX
                                AiteKubunSa1 = AiteKubunSa1 & HN
                            Else
                                AiteSa1 = AiteSa1 & "," & AiteX
                                AiteKubunSa1 = AiteKubunSa1 & "," & HN
                            End If
                        End If

                        KaisuX = AiteX
                        KaisuY = AiteY

                    End While

                    ' mcolZukeis2 is reused here as a plain buffer. The two split arrays are
                    ' parallel, so element n of BuzaiHd is the kind of the line in element n of
                    ' mcolZukeis2.
                    SplitSu = SplitStringByDelimiter(AiteSa1, mcolZukeis2, ",")
                    KubunSu = SplitStringByDelimiter(AiteKubunSa1, BuzaiHd, ",")

                    ' The first recorded part of kind U whose flag IsVAV reports as 1 sets SA1VAV
                    ' and ends the scan. Its part number is read from column 3 of its part-grid
                    ' row.
                    For Zcnt = 0 To KubunSu - 1

                        If BuzaiHd(Zcnt) = "U" Then
                            Line = CIntSafty(mcolZukeis2(Zcnt))

                            BuzaiRow = flexBuzai.FindRow(CStr(Line), 1, 2, False, True, False)

                            VavHin = ""

                            VavHin = flexBuzai(BuzaiRow, 3)

                            If IsVAV(GetKikiFlg_N(VavHin)) = 1 Then
                                SA1VAV = 1
                                GoTo chkAirSetuzokuBreakSA114
                            End If
                        End If
                    Next Zcnt

chkAirSetuzokuBreakSA114:
                    SA1VAV = 1

                    'VAVグリルにVAVユニットが繋がっていない
                    If SA1VAV = 0 Then
                        RtnComment = "空調機のSAグリルには 必ず「VAVﾀﾞﾝﾊﾟｰ」(可変風量制御装置)を接続してください。"
                        MsgBox(RtnComment, MsgBoxStyle.Information, "判定")

                        Line = CIntSafty(BuzaiSp(SpIndex))

                        '該当する図形を選択状態にセットする
                        RowIndex = flexPoint.FindRow(CStr(Line), 1, 0, False, True, False)

                        For Zcnt = 1 To mcolZukeis.Count

                            mcolZukeis1 = mcolZukeis.Item(Zcnt)

                            SplitSu = SplitStringByDelimiter(mcolZukeis1.strStrings, mcolZukeis2, ",")
                            If CIntSafty(mcolZukeis2(6)) = flexPoint(RowIndex, 0) Then
                                mcolZukeis1.blnSelect = True
                                sZoomID = mcolZukeis1.intZumenID
                            End If

                            mcolZukeis1 = Nothing
                        Next Zcnt

                        flexPoint(RowIndex, 10) = -1

                        If sZoomID - 1 <> Index Then
                            If sZoomID > 0 Then
                                TabControl.SelectedIndex = sZoomID - 1
                                Index = L_W.ZumenID - 1
                            End If
                        End If

                        Mode = 2
                        ChangeMode(Mode)
                        leadMain(Index).ForceRepaint()
                        GoTo chkAirSetuzokuEXIT

                    End If
                Next SpIndex
            Next BuzaiIndex

            '空調機上部と下部の組合せチェック
            ReDim UpKikiFlg_N(20)
            ' ReDim to 20 gives indexes 0 to 20, room for 21 pairs, and the count arrays start at
            ' 0.
            ReDim DownKikiFlg_N(20)
            ReDim UpKikiCnt(20)
            ReDim DownKikiCnt(20)
            ReDim CngIndex(20)
            ' Kaisu ends up as the number of pairs loaded, and only the first Kaisu entries are
            ' used below.
            Kaisu = 0         'インデクス値

            ' Only MstHinS15 rows with a positive DOWN_KikiFlg_N are kept. Each gives an upper
            ' flag, a lower flag, and a Comment that names the pair in the failure message.
            gcmdMst.CommandText = "select * from MstHinS15 Order by UP_KikiFlg_N"

            gdbRDMst = gcmdMst.ExecuteReader
            While gdbRDMst.Read

                If CLngSafty(gdbRDMst("DOWN_KikiFlg_N").ToString) > 0 Then
                    UpKikiFlg_N(Kaisu) = CLngSafty(gdbRDMst("UP_KikiFlg_N").ToString)
                    DownKikiFlg_N(Kaisu) = CLngSafty(gdbRDMst("DOWN_KikiFlg_N").ToString)
                    CngIndex(Kaisu) = Trim(gdbRDMst("Comment").ToString)
                    Kaisu = Kaisu + 1
                End If

            End While
            gdbRDMst.Close()

            '対象機器を抽出する
            BKSu = SplitStringByDelimiter(Buf, BKC, ",")

            ' Every air-conditioner flag from Buf is counted against both sides of every pair, so
            ' a flag equal to both sides of a pair counts on both.
            For BKIndex = 0 To BKSu - 1

                For Zcnt = 0 To Kaisu - 1
                    If UpKikiFlg_N(Zcnt) = CDbl(BKC(BKIndex)) Then
                        UpKikiCnt(Zcnt) = UpKikiCnt(Zcnt) + 1
                    End If

                    If DownKikiFlg_N(Zcnt) = CDbl(BKC(BKIndex)) Then
                        DownKikiCnt(Zcnt) = DownKikiCnt(Zcnt) + 1
                    End If
                Next Zcnt
            Next BKIndex

            ' The first pair whose upper and lower counts differ fails, and NgIndex holds its
            ' position plus one, so 0 means all pairs balance. For a pair with upper 301 and lower
            ' 302, units with flags 301, 301 and 302 give counts 2 and 1, and the pair fails.
            NgIndex = 0
            For Zcnt = 0 To Kaisu - 1
                If UpKikiCnt(Zcnt) <> DownKikiCnt(Zcnt) Then
                    NgIndex = Zcnt + 1

                    ' The first unit whose flag matches either side of the failing pair is
                    ' highlighted. Such a unit always exists, because differing counts mean at
                    ' least one unit matched. BKC and Buzai come from the parallel lists, so the
                    ' same index gives that unit's line.
                    For BKIndex = 0 To BKSu - 1
                        If (CDbl(BKC(BKIndex)) = UpKikiFlg_N(Zcnt)) Or _
                           (CDbl(BKC(BKIndex)) = DownKikiFlg_N(Zcnt)) Then
                            Line = CShort(Buzai(BKIndex))
                            Exit For
                        End If
                    Next BKIndex
                    Exit For
                End If
            Next Zcnt

            ' The message names the pair by its Comment text, and the unit's shape is selected as
            ' in the other checks.
            If NgIndex > 0 Then
                RtnComment = "空調機上部と下部の組合せが違います。" & vbNewLine
                RtnComment = RtnComment & "　「" & CngIndex(NgIndex - 1) & "」の上下の組合せを確認してください。"
                MsgBox(RtnComment, MsgBoxStyle.Information, "判定")

                '該当する図形を選択状態にセットする
                RowIndex = flexPoint.FindRow(CStr(Line), 1, 0, False, True, False)

                For Zcnt = 1 To mcolZukeis.Count

                    mcolZukeis1 = mcolZukeis.Item(Zcnt)

                    SplitSu = SplitStringByDelimiter(mcolZukeis1.strStrings, mcolZukeis2, ",")
                    If CIntSafty(mcolZukeis2(6)) = flexPoint(RowIndex, 0) Then
                        mcolZukeis1.blnSelect = True
                        sZoomID = mcolZukeis1.intZumenID
                    End If

                    mcolZukeis1 = Nothing

                Next Zcnt

                flexPoint(RowIndex, 10) = -1

                If sZoomID - 1 <> Index Then
                    If sZoomID > 0 Then
                        TabControl.SelectedIndex = sZoomID - 1
                        Index = L_W.ZumenID - 1
                    End If
                End If

                Mode = 2
                ChangeMode(Mode)
                leadMain(Index).ForceRepaint()
                GoTo chkAirSetuzokuEXIT
            End If
        End If

        ' Reached only when every check passed or there were no air-conditioner rows. Every
        ' failure jumps past this line with intRtn still False.
        intRtn = True

chkAirSetuzokuEXIT:

        Return intRtn
    End Function
#End Region

End Class
