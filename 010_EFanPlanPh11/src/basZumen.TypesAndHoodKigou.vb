' Declares the shared structures and enumerations of the drawing module, and getHoodKigou, which
' looks up a drawing symbol (Kigou) for a hood fixture that passes IsKabeFan. getHoodKigou picks
' one of two lookup paths by L_W.PlanNo. Below 80 it takes the part number and room IDs from the
' Zukei and walks tblHinban and tblBuzai. Otherwise it parses the Zukei's comma-separated
' strStrings and walks tblPointD and tblBuzaiD. Both paths end by mapping GetInOut to a KikiType
' code and querying tblZukeiKigou through the module-wide gcmd command and gdbRD reader, and each
' reader is closed before the next query runs.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic

Partial Module basZumen

    ''' <summary>
    ''' The field order and the Integer width match the Win32 POINT layout, with X first and then Y.
    ''' </summary>
    Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure

    Structure BaseLINE_DATA
        Dim SW As Short
        Dim ZumenID As Integer
        Dim BuzaiID As Short
        Dim Base_X As Integer
        Dim Base_Y As Integer
        Dim HozyoSW As Short
        Dim HozyoPit As Short
    End Structure

    Structure PAC_Set_DATA
        Dim SW As Short
        Dim HontID As Short
        Dim HontBuzaiID As Short
        Dim SetHinban As String
        Dim BuzaiID As Short
        Dim K_No As Short
        Dim Hinban As String
    End Structure

    Structure ZumenAreaRatio
        Dim BmpW As Integer
        Dim BmpH As Integer
        Dim BmpSizeW As Integer
        Dim BmpSizeH As Integer
        Dim SizeW As Integer
        Dim SizeH As Integer
        Dim Zoom As Single
        Dim Ratio As Single
        Dim NowSizeW As Integer
        Dim NowSizeH As Integer
    End Structure

    'コントロールインデックス
    Structure POINTPROP
        Dim Face As String
        Dim Syu As String
        Dim Dsize As Short
        Dim DsizeW As Short
        Dim DsizeH As Short
    End Structure

    ''' <summary>
    ''' The members take implicit values from 0 upward in declaration order, so each name stands for
    ''' a fixed position, and inserting or reordering a member shifts every value after it.
    ''' </summary>
    Enum SymbolIdx
        Groop
        Symbol
        Symbol2
        Name
        Code
        KikiFlg
        HinName
        SymbolName
    End Enum

    Enum LabelCode
        mcintLabelCost0
        mcintLabelCost1
        mcintLabelHz
        mcintLabelPower
        mcintLabelPowerPrice
        mcintLabelKankiType
        mcintLabelSystem
        mcintLabelKanriNo
        mcintLabelArea
        mcintLabelHeight
        mcintLabelKiseki
        mcintLabelVentCnt
        mcintLabelNeedQ
        mcintLabelCostPow
        mcintLabelCostPowCal
        mcintLabelCostPowQ
    End Enum

    'モードコード定数
    Enum ModeCode
        ''' <summary>
        ''' The values count up from 0 in this order, so a new mode added anywhere but the end
        ''' changes the numeric value of every later mode.
        ''' </summary>
        mcintModeNone 'モードなし
        mcintModeZoom 'ズーム
        mcintModeSelect '選択
        mcintModeScaleBox '比率指定
        mcintModeRoomArea '部屋エリア設定
        mcintModeExceptionArea '対象外エリア設定
        mcintModeLabelBoxStart '文字ＢＯＸ開始
        mcintModeLabelBoxDrag '文字ＢＯＸドラッグ
        mcintModeBoxStart 'ＢＯＸ開始
        mcintModeBoxDrag 'ＢＯＸドラッグ
        mcintModeFillBoxStart '塗りＢＯＸ開始
        mcintModeBoxStartNonArea '枠外ＢＯＸ開始
        mcintModeBoxDragNonArea '枠外ＢＯＸドラッグ
        mcintModeFillBoxDrag '塗りＢＯＸドラッグ
        mcintModeLineStart '直線開始
        mcintModeLineDrag '直線ドラッグ
        mcintModeFatLineStart '太線開始
        mcintModeFatLineDrag '太線ドラッグ
        mcintModeFatLine2Start '２太線開始
        mcintModeFatLine2Drag '２太線ドラッグ
        mcintModeArrowStart '矢印開始
        mcintModeArrowDrag '矢印ドラッグ
        mcintModeBezierStart '１ベジェ曲線開始
        mcintModeBezierPlot '１ベジェ曲線作図
        mcintModeBezier2Start '太いベジェ曲線開始
        mcintModeBezier2Plot '太いベジェ曲線作図
        mcintModeBezier21Start '太いベジェ曲線開始
        mcintModeBezier21Plot '太いベジェ曲線作図
        mcintModeBezier22Start '太いベジェ曲線開始
        mcintModeBezier22Plot '太いベジェ曲線作図
        mcintModeBoxMove 'ＢＯＸ移動
        mcintModeBoxMove3 'ＢＯＸ移動
        mcintModeBoxChangeLT 'ＢＯＸ変更LT
        mcintModeBoxChangeT 'ＢＯＸ変更T
        mcintModeBoxChangeRT 'ＢＯＸ変更RT
        mcintModeBoxChangeR 'ＢＯＸ変更R
        mcintModeBoxChangeRB 'ＢＯＸ変更RB
        mcintModeBoxChangeB 'ＢＯＸ変更B
        mcintModeBoxChangeLB 'ＢＯＸ変更LB
        mcintModeBoxChangeL 'ＢＯＸ変更L
        mcintModeSymbolFanMove 'シンボルファン移動
        mcintModeLabelBoxMove '文字ＢＯＸ移動
        mcintModeLabelBoxChangeStart '文字ＢＯＸ移動（横長）
        mcintModeLabelBoxChangeEnd '文字ＢＯＸ移動（横長）
        mcintModeLabelBoxChangeWidth '文字ＢＯＸ移動（横長）
        mcintModeLabelBoxChangeWidthHeight '文字ＢＯＸ移動（縦横）
        mcintModeLabelBoxChangeHeight '文字ＢＯＸ移動（縦長）
        mcintModeLineMove '直線移動
        mcintModeLineChangeStart '直線開始点変更
        mcintModeLineChangeEnd '直線終点変更
        mcintModePictureRectangleMove '形状移動
        mcintModePictureRectangleChangeLT '形状変更LT
        mcintModePictureRectangleChangeRT '形状変更RT
        mcintModePictureRectangleChangeRB '形状変更RB
        mcintModePictureRectangleChangeLB '形状変更LB
        mcintModeTextRectangleMove 'テキスト変更
        mcintModeBezierChangeControl 'ベジエ制御点変更
        mcintModeBezierChangeStart 'ベジエ開始点変更
        mcintModeBezierChangeEnd 'ベジエ終了点変更
        mcintModeBoxChangeLTY 'ＢＯＸ変更LT
        mcintModeBoxChangeRTY 'ＢＯＸ変更RT
        mcintModeBoxChangeRBY 'ＢＯＸ変更RB
        mcintModeBoxChangeLBY 'ＢＯＸ変更LB
        mcintModeRangeBox 'エリア指定BOX指定モード
        mcintModeBezier3Start '太いベジェ曲線
        mcintModeBezier3Plot '太いベジェ曲線
        mcintModeBezierChangeControl3 'ベジエ制御点変更
        mcintModeBezierChangeStart3 'ベジエ開始点変更
        mcintModeBezierChangeEnd3 'ベジエ終了点変更
        mcintModeAreaBoxStart 'エリア指定ＢＯＸ開始
        mcintModeAreaBoxPlot 'エリア指定ＢＯＸ開始
        mcintModeAreaBoxChangeControl '制御点変更
        mcintModeAreaBoxChangeStart '開始点変更
        mcintModeAreaBoxChangeEnd 'Ｂ終了点変更
    End Enum

    '部材データのインデックス定数
    Enum DuctBuzaiIndex
        mcintDuctBuzaiIdx_RecNo
        mcintDuctBuzaiIdx_GroupNo
        mcintDuctBuzaiIdx_Name
        mcintDuctBuzaiIdx_BuHinban
    End Enum

    ''' <summary>
    ''' Every rejection exits early and returns "", and so do a missing database row and any intMode
    ''' other than 0, so callers must treat "" as "no symbol".
    ''' </summary>
    Function getHoodKigou(ByVal zukeiWork As Zukei _
                        , ByVal intType As Short _
                        , ByVal intMode As Short) As String

        Dim strHoodKigou As String = ""
        Dim strHinban As String = ""

        Dim bln100RP As Boolean
        Dim intKikiType As Short
        Dim intBuzaiID As Short
        Dim intSyu As Short
        Dim intD1 As Short
        Dim intD2 As Short
        Dim intKikiFlg_N As Integer
        Dim intKantypeTmp As Short

        Dim Hinban_P As String
        Dim strHinban_P As String
        Dim strHinbanP As String
        Dim strHinbanQ As String
        Dim irec As Integer
        Dim intInOut As Short
        Dim intROOMID As Short
        Dim lngRoomIDSub As Short

        Dim intBuzaiSys As Short        'ベース部材
        Dim intHontID As Short

        Dim strData() As String

        Dim strKei As String
        Dim strKameMoto As String
        Dim lngKantypeTmp As Integer

        strHinbanP = ""
        intKikiType = 0
        intD2 = 0
        intD1 = 0
        strHinbanQ = ""
        intROOMID = 0
        lngRoomIDSub = 0
        intInOut = 0
        intKantypeTmp = 0
        getHoodKigou = ""

        ' This flag alone picks the path: PlanNo 79 uses the Zukei's own fields, and PlanNo 80
        ' parses strStrings.
        bln100RP = basFanPlanning.L_W.PlanNo < 80

        If bln100RP = True Then
            '機器品番の取得
            strHinban = Trim(zukeiWork.strHinban)

            '旧ファン区分の取得
            intKikiType = basCommon.CIntSafty(zukeiWork.lngKikiType)
            ' Both room IDs are narrowed to Short by CIntSafty and are concatenated as plain
            ' numbers into the queries below.
            intROOMID = basCommon.CIntSafty(zukeiWork.lngRoomID)
            lngRoomIDSub = basCommon.CIntSafty(zukeiWork.lngRoomIDSub)

            'ﾌｰﾄﾞ(1),ﾌｰﾄﾞ空調(2)のみ
            If (intKikiType <> 1) And (intKikiType <> 2) Then Exit Function

            ' intKikiFlg_N is kept for GetInOut further down, while the IsKabeFan test calls
            ' GetKikiFlg_N a second time on the same part number.
            intKikiFlg_N = GetKikiFlg_N(strHinban)

            If IsKabeFan(GetKikiFlg_N(strHinban)) = False Then
                Exit Function
            End If

            'サブかどうか確認する。
            irec = 0
            ' The table stores KikiType one lower than the Zukei, so kiki type 1 is matched as 0
            ' and type 2 as 1. Only the first row's DuctSW2 is read, and Option Strict Off lets
            ' its text convert implicitly to Integer; any positive value ends the lookup with "".
            gcmd.CommandText = "select * from tblHinban  WHERE RoomID=" & intROOMID & " AND RoomIDSub=" & lngRoomIDSub & " AND KikiType=" & CStr(intKikiType - 1) & " order by RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader()
            Do While gdbRD.Read = True
                irec = Trim(gdbRD("DuctSW2").ToString)
                Exit Do
            Loop
            gdbRD.Close()

            If irec > 0 Then
                Exit Function
            End If

            '金物品番Ｂに変換する
            gcmd.CommandText = "select * from tblBuzai  WHERE RoomID=" & intROOMID & " AND RoomIDSub=" & lngRoomIDSub & " AND KikiType=" & CStr(intKikiType - 1) & " AND Syu=1 order by RoomID,RoomIDSub"
            ' Only the HinbanB of the first Syu=1 row for this room and type is used, and no row
            ' leaves strHinbanP empty, which returns "".
            gdbRD = gcmd.ExecuteReader()
            Do While gdbRD.Read = True
                strHinbanP = Trim(gdbRD("HinbanB").ToString)
                Exit Do
            Loop
            gdbRD.Close()
            If strHinbanP = "" Then
                Exit Function
            End If

            intInOut = GetInOut(intKikiFlg_N)

            ' This maps the in/out kind to the KikiType code of tblZukeiKigou: 1 gives 4, while 2
            ' and 3 both give 3. Any other result leaves intD2 at 0, and the lookup then searches
            ' for KikiType 0.
            Select Case intInOut
                Case 1
                    '⑥Ｗ 外気系土間ファンダクト入り口
                    intD2 = 4
                Case 2
                    '⑥Ｗ 空調系土間ファンダクト入り口
                    intD2 = 3
                Case 3
                    '②ＷＡＦ 空調系土間ファン空気取り入れダクト入口
                    intD2 = 3
            End Select

            Hinban_P = GetHinban_P(strHinbanP)

            ' Only mode 0 runs a lookup; for any other mode strHoodKigou stays "" and that is what
            ' is returned.
            Select Case intMode
                Case 0 '記号設定ツール
                    'ツールより呼ぶときは 土間直通は必ず介してる図面を設計してくる
                    gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & basFanPlanning.L_W.ZumenID & " AND ZumenType=" & intType & " AND KikiType=" & intD2 & " AND Hinban=?"
                    ' The parameters are cleared first so the single "?" placeholder is filled by
                    ' Hinban_P alone. They are cleared again after the read so later commands that
                    ' share gcmd start without a stale parameter.
                    gcmd.Parameters.Clear()
                    gcmd.Parameters.AddWithValue("@Hinban", Hinban_P)
                    gdbRD = gcmd.ExecuteReader()
                    Do While gdbRD.Read = True
                        strHoodKigou = Trim(gdbRD("Kigou").ToString)
                        Exit Do
                    Loop
                    gdbRD.Close()
                    gcmd.Parameters.Clear()
            End Select

        Else

            intBuzaiSys = 0
            strData = New String() {}

            intBuzaiID = 0
            intHontID = 0
            ' A Zukei with no strStrings has no fields to parse, so it gets "" at once.
            If zukeiWork.strStrings = "" Then
                Exit Function
            End If
            ' Indexes 1, 6 and 7 are read below, so strStrings needs at least eight fields. For
            ' example, "a,D,b,c,d,e,12,XY" gives kind "D", BuzaiID 12 and part number "XY".
            intBuzaiSys = SplitStringByDelimiter(zukeiWork.strStrings, strData, ",")

            'フード以外なら、対象外
            If strData(1) <> "D" And strData(1) <> "V" Then Exit Function
            'ベース部材が先頭に来ていることが前提条件
            intBuzaiID = CIntSafty(strData(6))
            '部材品番を取得
            strHinban = Trim(strData(7))

            '型区分 D or V
            strKei = strData(1)
            ' D gives kiki type 1 and V gives 2, the same codes the other path reads from
            ' lngKikiType.
            If strKei = "D" Then
                intKikiType = 1
            ElseIf strKei = "V" Then
                intKikiType = 2
            End If

            intKikiFlg_N = GetKikiFlg_N(strHinban)

            If IsKabeFan(GetKikiFlg_N(strHinban)) = False Then
                Exit Function
            End If

            'フードの亀甲左かどうか調べる
            lngKantypeTmp = 0
            strKameMoto = ""
            ' Only the first SubNo 1 D/V point of this part is checked, and the path continues
            ' only when that point's AiteKigou is "Z"; no row leaves strKameMoto empty, which also
            ' returns "".
            gcmd.CommandText = "select * from tblPointD  WHERE BuzaiID=" & intBuzaiID & " AND (Kigou='D' OR Kigou='V') AND SubNo=" & 1 & " order by BuzaiID,SubNo"
            gdbRD = gcmd.ExecuteReader()
            Do While gdbRD.Read = True
                lngKantypeTmp = CIntSafty(gdbRD("AiteBuzaiID").ToString)
                strKameMoto = Trim(gdbRD("AiteKigou").ToString)
                Exit Do
            Loop
            gdbRD.Close()
            If strKameMoto <> "Z" Then Exit Function

            '本体部材を取得
            gcmd.CommandText = "select * from tblBuzaiD  WHERE BuzaiID=" & intBuzaiID & " order by BuzaiID"
            ' When tblBuzaiD has no row for the part, intHontID stays 0, and the next query then
            ' looks for parts under HontID 0.
            gdbRD = gcmd.ExecuteReader()
            Do While gdbRD.Read = True
                intHontID = CIntSafty(gdbRD("HontID").ToString)
                Exit Do
            Loop
            gdbRD.Close()

            '金物品番Ｂに変換する
            gcmd.CommandText = "select * from tblBuzaiD  WHERE HontID=" & intHontID & " AND (Kigou='E' OR Kigou='F') order by HontID"
            ' The first E or F part under the same HontID supplies the part number that feeds
            ' GetHinban_P, and no such part returns "".
            gdbRD = gcmd.ExecuteReader()
            Do While gdbRD.Read = True
                strHinbanP = Trim(gdbRD("Hinban").ToString)
                Exit Do
            Loop
            gdbRD.Close()
            If strHinbanP = "" Then
                Exit Function
            End If

            ' This applies the same in/out-to-KikiType mapping as the other path, so 1 gives 4, 2
            ' or 3 give 3, and anything else gives 0.
            intInOut = GetInOut(intKikiFlg_N)

            '２つ以上の口がある場合は、追加判断が必要 or ノーチェック(2006/05/29)
            '効率設計が追加になった場合にどうなるか

            Select Case intInOut
                Case 1
                    '⑥Ｗ 外気系土間ファンダクト入り口
                    intD2 = 4
                Case 2
                    '⑥Ｗ 空調系土間ファンダクト入り口
                    intD2 = 3
                Case 3
                    '②ＷＡＦ 空調系土間ファン空気取り入れダクト入口
                    intD2 = 3
            End Select

            'D1違いを取得 2013/02/06 add
            strHinban_P = GetHinban_P(strHinbanP)

            ' The PlanNo-based choice is replaced straight after by frmMain.mintType, so the
            ' ZumenType sent to tblZukeiKigou on this path is always mintType, whatever intType
            ' is.
            intSyu = 0
            If basFanPlanning.L_W.PlanNo < 80 Then
                intSyu = intType
            Else
                intSyu = intType + 1
            End If
            intSyu = frmMain.mintType

            Select Case intMode
                Case 0 '記号設定ツール
                    ' This is the same lookup as the other path, except that ZumenType comes from
                    ' intSyu and the part number from strHinban_P; only the first row's Kigou is
                    ' kept.
                    gcmd.CommandText = "select * from tblZukeiKigou WHERE ZumenID=" & basFanPlanning.L_W.ZumenID & " AND ZumenType=" & intSyu & " AND KikiType=" & intD2 & " AND Hinban=?"
                    gcmd.Parameters.Clear()
                    gcmd.Parameters.AddWithValue("@Hinban", strHinban_P)
                    gdbRD = gcmd.ExecuteReader()
                    Do While gdbRD.Read = True
                        strHoodKigou = Trim(gdbRD("Kigou").ToString)
                        Exit Do
                    Loop
                    gdbRD.Close()
                    gcmd.Parameters.Clear()
            End Select
        End If

        ' The result is "" unless a tblZukeiKigou row was found, since every early exit leaves the
        ' function's initial "" in place.
        getHoodKigou = strHoodKigou

    End Function
End Module
