' Fills a grid with duct parts from tblBuzaiK, and builds and sizes the legend label boxes for a
' placed fixture. ReadDuctBuzaiData and GetLabelBoxCaption both run queries through the shared
' gcmd/gcmdMst commands and gdbRD/gdbRDMst readers, so each reader is closed before the next query
' runs. GetLabelBoxCaption also stores the last matched fixture row, its legend symbol and its
' duct size in module-level M* fields. The caption it returns always ends with a line break, and
' the width and height functions rely on that when they split on vbLf. The Label variants add a
' margin that the Text variants leave out.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports C1.Win.C1FlexGrid
Imports System.Math
Imports System.Data.OleDb
Imports EFanPlanPh09.basCommon
Imports EFanPlanPh09.basDraw
Imports EFanPlanPh09.basFanPlanning
Imports EFanPlanPh09.clsComb
Imports EFanPlanPh09.clsNotch
Imports EFanPlanPh09.basFan_Ph2
Imports EFanPlanPh09.basSetData
Imports EFanPlanPh09.basKikiFlg_N
Imports EFanPlanPh09.clsZumen
Partial Module basZumen

    '室内器具ダイアログ設定用，器具設定／器具削除　用変数

    '凡例データ検索用グローバル変数

    Public Sub ReadDuctBuzaiData(ByRef flexTarget As C1.Win.C1FlexGrid.C1FlexGrid)
        'tblBuzaiKテーブルデータからダクト部材コンボボックスに設定する

        Dim intSyu As Short
        Dim strSyu As String
        Dim intSyuCnt As Short
        Dim lngRoomID As Short

        ' Holds the RoomID of the last row added to the grid. It starts at 0, so the first kept
        ' row with a RoomID of 1000 or more counts as a new room.
        lngRoomID = 0        '浴室内部材配置設定用 部屋ID

        ' Cutting the grid to two rows, inserting a blank at row 1 and removing row 2 leaves one
        ' empty row 1. That row acts as an end placeholder, and data rows are inserted above it.
        flexTarget.Rows.Count = 2
        flexTarget.AddItem("", 1)
        flexTarget.RemoveItem(2)

        ' Ordering by RoomID keeps each room's rows together, so the room-change test below raises
        ' the counter once per room.
        gcmd.CommandText = "select * from tblBuzaiK WHERE RoomID<300 OR RoomID>=1000 ORDER BY RoomID,syu"
        gdbRD = gcmd.ExecuteReader()

        Do While gdbRD.Read()
            strSyu = ""
            intSyu = 0

            ' intSyu stays 0 only for syu 0, 2, 3, 4, 5, 6, 7, 10, 12, 13 and 14. Every other
            ' code, including unlisted ones, sets it to 1 and the row is skipped.
            Select Case gdbRD("syu")

                Case 0
                    '本体
                    strSyu = "本体"
                    ' Each main unit raises the group number, so the parts that follow it in the
                    ' same room share its number.
                    intSyuCnt = intSyuCnt + 1
                Case 1
                    'ダクト
                    strSyu = "ﾀﾞｸﾄ"
                    intSyu = 1
                Case 4
                    'パイプフード
                    strSyu = "ﾊﾟｲﾌﾟﾌｰﾄﾞ"
                Case 10, 5, 12
                    'ｸﾞﾘﾙ
                    strSyu = "ｸﾞﾘﾙ"
                Case 3
                    '分岐ﾁｬﾝﾊﾞｰ
                    strSyu = "分岐ﾁｬﾝﾊﾞｰ"
                Case 2
                    '分岐Y管
                    strSyu = "分岐Y管"
                    ' A branch part whose KikiFlg_N passes IsTY is labelled as a T/Y pipe instead.
                    If IsTY(GetKikiFlg_N(gdbRD("HinbanB"))) = 1 Then strSyu = "T管Y管"
                Case 13
                    '空清ﾕﾆｯﾄ
                    strSyu = "空清ﾕﾆｯﾄ"
                Case 6, 7, 14
                    'ｽｲｯﾁ
                    strSyu = "ｽｲｯﾁ"
                Case 8
                    'ﾊﾟｲﾌﾟ継手
                    strSyu = "ﾊﾟｲﾌﾟ継手"
                    intSyu = 1
                Case 9
                    'ｿﾌﾄﾃｰﾌﾟ
                    strSyu = "ｿﾌﾄﾃｰﾌﾟ"
                    intSyu = 1
                Case 11
                    'ﾘﾝｸﾞﾌﾟﾚｰﾄ
                    strSyu = "ﾘﾝｸﾞﾌﾟﾚｰﾄ"
                    intSyu = 1
                Case 12
                    '点検口
                    strSyu = "点検口"
                    intSyu = 1
                Case 17
                    'ﾀﾞｸﾄｱﾀﾞﾌﾟﾀ
                    strSyu = "ﾀﾞｸﾄｱﾀﾞﾌﾟﾀ"
                    intSyu = 1
                Case 18
                    '遮蔽板
                    strSyu = "遮蔽板"
                    intSyu = 1
                Case 19
                    '吊金具
                    strSyu = "吊金具"
                    intSyu = 1
                Case 20
                    '化粧ﾊﾟﾈﾙ
                    strSyu = "化粧ﾊﾟﾈﾙ"
                    intSyu = 1
                Case 21
                    'SAｷｬｯﾌﾟ
                    strSyu = "SAｷｬｯﾌﾟ"
                    intSyu = 1
                Case 22
                    'ﾀﾞｸﾄｶﾊﾞｰ
                    strSyu = "ﾀﾞｸﾄｶﾊﾞｰ"
                    intSyu = 1
                Case 23
                    '浴室用ﾜｲﾔｰﾄﾞﾘﾓｺﾝ
                    strSyu = "浴室用ﾜｲﾔｰﾄﾞﾘﾓｺﾝ"
                    intSyu = 1

                Case Else
                    intSyu = 1

            End Select

            If intSyu = 0 Then
                '本体

                If CIntSafty(gdbRD("RoomID").ToString) >= 1000 Then
                    If lngRoomID <> CIntSafty(gdbRD("RoomID").ToString) Then
                        intSyuCnt = intSyuCnt + 1
                    End If
                End If

                lngRoomID = CIntSafty(gdbRD("RoomID").ToString)

                ' Inserting at Rows.Count - 1 puts each row just above the blank placeholder, so
                ' rows keep query order and the placeholder stays last. Columns are RoomID, group
                ' number, label, HinbanB.
                flexTarget.AddItem(gdbRD("RoomID") & vbTab & intSyuCnt & vbTab _
                & strSyu & vbTab & gdbRD("HinbanB"), flexTarget.Rows.Count - 1)
            End If

        Loop
        ' The reader is shared, so it must be closed before gcmd runs another query.
        gdbRD.Close()

        ' Once any group has been counted, the trailing placeholder row is removed. If the counter
        ' is still 0, the blank row stays.
        If intSyuCnt > 0 Then
            flexTarget.Rows.Count -= 1
        End If

    End Sub

    Public Function GetLabelBoxWidth(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        'ラベル枠の幅を求める。

        Dim lngLen As Integer       ' 文字列の長さ
        Dim lngTempMax As Integer   ' 最大文字数を一時的に入れておく
        Dim lngMax As Integer       ' 最大文字数
        Dim iI As Short             ' LOOP文用

        Dim strArray(0) As String
        Dim intCnt As Short

        ' Captions from GetLabelBoxCaption end with a line break, so the piece after the last vbLf
        ' is empty. The loop stops at intCnt - 2 to leave that piece out of the maximum.
        intCnt = SplitStringByDelimiter(strStrings, strArray, vbLf)

        lngMax = 0

        For iI = 0 To intCnt - 2

            lngLen = LenMbcs(strArray(iI))

            lngMax = MaxLong(lngMax, lngLen)

        Next iI

        ' Half the longest LenMbcs length times the text height, plus a margin of 4. For example,
        ' length 10 and height 3 give 19. Length 7 gives 14.5, which becomes 14 because
        ' Double-to-Integer conversion rounds half to even.
        lngTempMax = (lngMax / 2) * lngHeight + 4

        Return m2b(lngTempMax)
    End Function


    Public Function GetLabelBoxHeight(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        'ラベル枠の高さを求める。

        Dim intCount As Short
        Dim intRtn As Integer
        Const lngMargin As Integer = 2

        Dim strArray(0) As String

        intCount = SplitStringByDelimiter(strStrings, strArray, vbLf)

        ' The empty piece after the final line break is dropped by intCount - 1, and each line
        ' gets a 2-unit margin. For example, "A" CRLF "B" CRLF splits into 3 pieces, so height 3
        ' gives 2*(3+2)+2 = 12.
        intRtn = (intCount - 1) * (lngHeight + lngMargin) + lngMargin

        Return m2b(intRtn)
    End Function

    Public Function GetLabelBoxCaption(ByRef lngRoomID As Integer, ByRef intRoomIDSub As Short, ByRef intKikiType As Short) As String
        'ラベル枠のキャプションを求める。

        Dim strRtn As String
        Dim strTemp As String
        Dim strHinban_P As String
        Dim strHinban_L As String
        Dim strName_P As String
        Dim strName_L As String
        Dim strToday As String = ""
        Dim strDaisu As String
        Dim intKikiFlg As Short
        Dim intZumenID As Short
        Dim intZumenTypeID As Short

        Dim strHinban_N As String
        Dim intIndex As Short
        Dim strKikiFlg_N As String
        Dim strNotchType_N As String
        Dim intSelectNotch As Short
        Dim strMainPN As String


        strRtn = ""
        strHinban_P = ""

        ' Plan numbers below 50 treat ZumenID values under 9 as type 0, and higher plans use 10 as
        ' the cut-off.
        If L_W.PlanNo < 50 Then
            '計画番号50未満

            intZumenTypeID = 9
        Else
            '計画番号50以上

            intZumenTypeID = 10
        End If

        strHinban_L = ""
        strName_P = ""
        strName_L = ""
        strDaisu = "" & 0
        intKikiFlg = 0
        intZumenID = 0

        strHinban_N = ""


        gcmd.CommandText = ("select * from tblHinban ") _
                & " WHERE RoomID=" & lngRoomID & " AND RoomIDSub=" & intRoomIDSub _
                & " AND KikiType=" & intKikiType & " order by RoomID,RoomIDSub"
        gdbRD = gcmd.ExecuteReader

        ' Every matching row overwrites the same variables, so the last row read decides the
        ' caption, count and KikiFlg.
        Do While gdbRD.Read

            '************ 2015/04/22
            strTemp = gdbRD("Hinban").ToString
            strHinban_P = GetHinban_P(strTemp)
            strHinban_N = gdbRD("Hinban").ToString()

            '20150422
            strName_P = gdbRD("HinName").ToString()
            strName_L = gdbRD("HinName").ToString()
            strDaisu = gdbRD("daisu")
            intKikiFlg = gdbRD("KikiFlg")
            If gdbRD("ZumenID") < intZumenTypeID Then
                intZumenID = 0
            Else
                intZumenID = 1
            End If

            ' KikiType is stored plus one for the symbol query below. getHoodCLR is given
            ' MintKikiType - 1, which is the raw value.
            MintKikiType = gdbRD("KikiType") + 1
            MstrHinban = strHinban_P
            MintRoomID = gdbRD("RoomID")
            MintRoomIDSub = gdbRD("RoomIDSub")
            '20140427

            strTemp = gdbRD("SelectNotch").ToString
            MintSelectNotch_Plan = CIntSafty(strTemp)
            MstrNotchType_Plan = Trim(gdbRD("NotchType").ToString)

            ' Only fixtures that IsKityou_Kabe_New flags keep a hood colour. Others get "", which
            ' the colour filter below then compares against.
            If IsKityou_Kabe_New(GetKikiFlg_N(strHinban_N)) = 1 Then
                '壁付の時は全ての機器のフードカラーを取得

                MstrHoodCLR_Plan = getHoodCLR(MstrHinban, MintRoomID, MintRoomIDSub, MintKikiType - 1)

            Else
                '壁付以外はフードカラーを取得しない
                MstrHoodCLR_Plan = ""
            End If
        Loop
        gdbRD.Close()

        strMainPN = GetMainPN(strHinban_P)

        gcmdMst.CommandText = "select * from MstHinS0New  WHERE MainPN=?"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@MainPN", strMainPN)
        gdbRDMst = gcmdMst.ExecuteReader()

        ' If several master rows share the MainPN, the last Kokei read wins. If none match,
        ' MintDsize keeps its previous value.
        While gdbRDMst.Read()
            strTemp = gdbRDMst("Kokei").ToString
            MintDsize = CIntSafty(strTemp)
        End While
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
        Dim intTypeID As Short
        intTypeID = 1

        MstrKigou = ""

        ' The first symbol row that passes the enabled filters sets MstrKigou. Notch matching
        ' applies when gintLegend_Notch_D is 1, and hood colour matching when gintLegend_HoodCLR_D
        ' is 1. With no passing row, MstrKigou stays "".
        gcmd.CommandText = ("SELECT * from tblZukeiKigou ") _
                & " WHERE ZumenID=" & L_W.ZumenID _
                & " AND ZumenType=" & intTypeID _
                & " AND KikiType=" & MintKikiType _
                & " AND Hinban=?"
        gcmd.Parameters.Clear()
        gcmd.Parameters.AddWithValue("@Hinban", strHinban_P)
        gdbRD = gcmd.ExecuteReader

        If gdbRD.HasRows = False Then

        Else

            Do While gdbRD.Read()


                If gintLegend_Notch_D = 1 Then
                    strTemp = gdbRD("SelectNotch").ToString
                    If CIntSafty(strTemp) = MintSelectNotch_Plan Then
                        If gintLegend_HoodCLR_D = 1 Then
                            If Trim(gdbRD("HoodCLR").ToString) = MstrHoodCLR_Plan Then
                                MstrKigou = Trim(gdbRD("Kigou").ToString)
                                Exit Do
                            End If
                        Else
                            MstrKigou = Trim(gdbRD("Kigou").ToString)
                            Exit Do
                        End If
                    End If

                Else

                    If gintLegend_HoodCLR_D = 1 Then
                        If Trim(gdbRD("HoodCLR").ToString) = MstrHoodCLR_Plan Then
                            MstrKigou = Trim(gdbRD("Kigou").ToString)
                            Exit Do
                        End If
                    Else
                        MstrKigou = Trim(gdbRD("Kigou").ToString)
                        Exit Do
                    End If
                End If

            Loop
        End If
        gdbRD.Close()
        gcmd.Parameters.Clear()

        If Trim(strHinban_P) <> "" Then
            strName_L = SetHinmei_L(strHinban_N)
        End If

        strTemp = ""

        ' When no tblHinban row matched, strHinban_P is empty and the caption is "".
        If strHinban_P = "" Then
            '20150423

        Else

            strTemp = strHinban_P & vbCrLf _
                    & strName_L

            If intZumenID = 1 Then
                If intKikiFlg = 30 Or intKikiFlg = 33 Or intKikiFlg = 34 Then

                Else

                End If
            End If


            ' A quantity above 1 adds a " X" count line. For example, daisu 2 gives hinban CRLF
            ' name CRLF " X2" CRLF, which is 3 lines for the size functions. Quantity 1 gives 2
            ' lines.
            If CDbl(strDaisu) > 1 Then
                strTemp = strTemp & vbCrLf & " X" & strDaisu & vbCrLf
            Else
                strTemp = strTemp & vbCrLf
            End If


        End If

        strRtn = strTemp
        ' The button Tag receives the KikiFlg of the last matched row, or 0 when none matched.
        My.Forms.frmMain.cmdSymbolPaste.Tag = intKikiFlg
        GetLabelBoxCaption = strRtn
    End Function

    ''' <summary>
    ''' Same width rule as GetLabelBoxWidth, but without the +4 margin. For example, length 10 and
    ''' height 3 give 15 before m2b.
    ''' </summary>
    Public Function GetTextWidth(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        'ラベル枠の幅を求める。

        Dim lngLen As Integer       ' 文字列の長さ
        Dim lngTempMax As Integer   ' 最大文字数を一時的に入れておく
        Dim lngMax As Integer       ' 最大文字数
        Dim iI As Short             ' LOOP文用

        Dim strArray(0) As String
        Dim intCnt As Short

        intCnt = SplitStringByDelimiter(strStrings, strArray, vbLf)

        lngMax = 0

        For iI = 0 To intCnt - 2

            lngLen = LenMbcs(strArray(iI))

            lngMax = MaxLong(lngMax, lngLen)

        Next iI

        lngTempMax = (lngMax / 2) * lngHeight

        Return m2b(lngTempMax)
    End Function


    ''' <summary>
    ''' Same line count as GetLabelBoxHeight, but without margins. For example, a two-line caption
    ''' at height 3 gives 6 before m2b.
    ''' </summary>
    Public Function GetTextHeight(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        'ラベル枠の高さを求める。

        Dim intCount As Short
        Dim intRtn As Integer

        Dim strArray(0) As String

        intCount = SplitStringByDelimiter(strStrings, strArray, vbLf)

        intRtn = (intCount - 1) * (lngHeight)

        Return m2b(intRtn)
    End Function

End Module
