' Builds the legend caption and the specific-power summary table as Zukei items in mcolZukeis.
' DrawLabelHanrei reads the current drawing's name from tblZumen and places the caption from that
' name's length and from intType. It adds the caption and a frame under group 2000.
' DrawLabelCostPow first removes any earlier group 950 items, then adds a fixed box with grid
' lines, four labels and three values from strLabel. Calling it again therefore replaces the table
' instead of stacking another one.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

' 010 の basZumen.DrawLabelDuctSizeOld / basZumen.UndoFileGet から移した凡例ラベル処理（008・009 もこのファイルを取り込む）
Partial Module basZumen

    '20起動名追加 2015/08/10 依頼No.49
    Public Sub DrawLabelHanrei(ByVal intZumenID As Short, ByVal intType As Short, ByRef colZukeis As Collection)
        Dim mudtZukei As Zukei
        Dim lngHanreiX As Short
        Dim lngHanreiY As Integer
        Dim lngBikouY As Short
        Dim intFontSize As Short
        Dim intHanreiFontSize As Short
        Dim lngBiko_x1 As Integer, lngBiko_y1 As Integer
        Dim intBiko_FontSize As Short
        Dim lngZukeiNo As Integer
        Dim strHinmeiLabel As String
        Dim intCount2 As Short
        Dim lngYpos As Short
        Dim intDpi As Short
        Dim lngDuctY1 As Integer
        Dim lngDuctY2 As Integer
        Dim lngDuctX As Integer
        Dim intLineMax As Short
        Dim lngDuctHeight As Short
        Dim intDuctNum As Short
        Dim startYmove As Short
        Dim lngDuctX1 As Integer
        Dim lngDuctY As Integer
        Dim strSyurui As String
        Dim intStart As Short
        Dim strDist As String
        Dim lngDuctY1_T As Integer
        Dim lngHanreiY2_T As Integer
        Dim lngDist As Integer
        Dim strName2 As String
        Dim strNam As String
        Dim strStr As String
        Dim strName As String
        Dim strDuctColorCaption As String
        Dim strFName As String
        Dim lngFontSize As Integer
        Dim strHinmei As String
        Dim intRet As Short

        '---凡例一覧　追加 2012/09/03
        '起動名表示

        Dim intStrLen As Integer
        Dim intHD As Short
        Dim intWD1 As Short
        intStrLen = 8
        Dim i As Short
        Dim lngHanreiY1 As Integer
        Dim intChar1 As Short
        Dim lngX As Short
        Dim strHanreiCaption As String
        Dim strTitle As String

        Dim strFileName As String
        Dim wFontSize As Short


        strFileName = ""
        ' The name is read for L_W.ZumenID. When several rows match, the last one read wins.
        gcmd.CommandText = "select * from tblZumen WHERE SeqNumber=" & L_W.ZumenID
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read
            strFileName = gdbRD!ZumenName.ToString & vbCrLf
        Loop
        gdbRD.Close()


        intWD1 = GetTextWidth(strFileName, 8)
        intHD = GetTextHeight(strFileName, 8)

        ' Centres on x = 390 by the name's length. If ANSILenB returns 12, then (12 - 4) * 8 / 2 =
        ' 32, so lngHanreiX = 358. The result must fit a Short.
        lngHanreiX = CShort(390 - (ANSILenB(strFileName) - 4) * 8 / 2)       '20121209 変更

        ' intType 1 puts the caption at y = 260; any other value puts it at 245.
        If intType = 1 Then
            lngBikouY = 260
        Else
            lngBikouY = 245
        End If

        ' Group number 2000 marks both the caption and its frame in mcolZukeis.
        lngZukeiNo = 2000

        strHanreiCaption = "凡例一覧" & vbCrLf

        intWD1 = GetTextWidth(strHanreiCaption, 8)
        intHD = GetTextHeight(strHanreiCaption, 8)

        ' Shifts left by 8 for each unit of ANSILenB beyond four. If ANSILenB returns 10, the
        ' caption starts (10 - 4) * 8 = 48 left of lngHanreiX.
        lngX = lngHanreiX - (ANSILenB(strHanreiCaption) - 4) * 8

        lngYpos = lngBikouY

        ' Type 26 text item. The position goes through m2b. The width and height come from
        ' GetTextWidth and GetTextHeight at size 8, the same size that lngValue7 carries.
        mudtZukei = New Zukei
        With mudtZukei
            .intType = 26
            .lngValue1 = m2b(lngX)
            .lngValue2 = m2b(lngYpos)
            .lngValue5 = intWD1
            .lngValue6 = intHD
            .lngValue7 = intStrLen
            .sngValue9 = 1
            .strStrings = strHanreiCaption
            .lngGroopNo = lngZukeiNo

            mcolZukeis.Add(mudtZukei)
        End With
        mudtZukei = Nothing

        '枠を描く
        mudtZukei = New Zukei
        mudtZukei.intType = 0
        With mudtZukei
            .lngValue1 = m2b(lngX - 4)
            .lngValue2 = m2b(lngYpos - 4)
            .lngValue5 = intWD1 + m2b(4)
            .lngValue6 = intHD + m2b(8)
            .sngValue9 = 1
            .lngGroopNo = lngZukeiNo
            mcolZukeis.Add(mudtZukei)
        End With

    End Sub


    '比消費電力 簡易表示用ラベル作成
    Public Sub DrawLabelCostPow(lngStartX As Integer, lngStartY As Integer, strLabel() As String)
        ' Draws a fixed 58 x 20 table under group 950 at (lngStartX, lngStartY). The start point
        ' is used as given, while every offset goes through m2b. strLabel must reach index 15.
        Dim intTemp As Short
        Dim pobjZukei As Zukei
        Dim strHyoujiMoji As String
        Dim intFontsize As Integer = 3
        Dim lngGroop As Integer = 950


        ' 既に表示している同じ名前の図形をいったん削除する
        Do While True
            ' Removes one group 950 item per pass. Collection is 1-based and a removal shifts the
            ' later items, so the For starts over after each hit. A pass with no hit ends with
            ' intTemp = Count + 1 and leaves the loop; an empty collection gives intTemp = 1 and
            ' leaves at once. If the hit was the last item, intTemp also equals the new Count + 1,
            ' and every item before it was already checked.
            For intTemp = 1 To mcolZukeis.Count
                pobjZukei = mcolZukeis.Item(intTemp)
                If pobjZukei.lngGroopNo = lngGroop Then
                    mcolZukeis.Remove(intTemp)
                    Exit For
                End If
                pobjZukei = Nothing
            Next

            If intTemp = (mcolZukeis.Count + 1) Then
                Exit Do
            End If
        Loop

        '表示する図形それぞれを追加
        pobjZukei = New Zukei

        ' Outer box. The horizontal lines at +5 and +10 span its full width. The divider at +32
        ' runs from +5 to the bottom, so the title band is full width and the two lower bands are
        ' split into label and value.
        pobjZukei.intType = Enum_Renamed.enFigureType.zbkBox
        pobjZukei.lngValue1 = lngStartX
        pobjZukei.lngValue2 = lngStartY
        pobjZukei.lngValue5 = m2b(58)
        pobjZukei.lngValue6 = m2b(20)


        pobjZukei.sngValue9 = 1
        pobjZukei.lngGroopNo = lngGroop


        mcolZukeis.Add(pobjZukei)
        '線１
        pobjZukei = New Zukei

        pobjZukei.intType = Enum_Renamed.enFigureType.zbkLine
        pobjZukei.lngValue1 = lngStartX
        pobjZukei.lngValue2 = lngStartY + m2b(5)
        pobjZukei.lngValue3 = lngStartX + m2b(58)
        pobjZukei.lngValue4 = lngStartY + m2b(5)
        pobjZukei.lngValue7 = 1
        pobjZukei.sngValue9 = 1
        pobjZukei.lngGroopNo = lngGroop

        mcolZukeis.Add(pobjZukei)

        '線2
        pobjZukei = New Zukei

        pobjZukei.intType = Enum_Renamed.enFigureType.zbkLine
        pobjZukei.lngValue1 = lngStartX
        pobjZukei.lngValue2 = lngStartY + m2b(10)
        pobjZukei.lngValue3 = lngStartX + m2b(58)
        pobjZukei.lngValue4 = lngStartY + m2b(10)
        pobjZukei.lngValue7 = 1
        pobjZukei.sngValue9 = 1
        pobjZukei.lngGroopNo = lngGroop

        mcolZukeis.Add(pobjZukei)

        '線3
        pobjZukei = New Zukei

        pobjZukei.intType = Enum_Renamed.enFigureType.zbkLine
        pobjZukei.lngValue1 = lngStartX + m2b(32)
        pobjZukei.lngValue2 = lngStartY + m2b(5)
        pobjZukei.lngValue3 = lngStartX + m2b(32)
        pobjZukei.lngValue4 = lngStartY + m2b(20)
        pobjZukei.lngValue7 = 1
        pobjZukei.sngValue9 = 1
        pobjZukei.lngGroopNo = lngGroop

        mcolZukeis.Add(pobjZukei)
        ' 効率表示

        strHyoujiMoji = "比消費電力" & vbCrLf
        '明細
        pobjZukei = New Zukei

        ' The labels sit 1 unit in from the box, at y offsets 1, 6, 11 and 16. Each is sized by
        ' GetTextWidth and GetTextHeight at font size 3, and each string ends in vbCrLf.
        pobjZukei.intType = Enum_Renamed.enFigureType.zbkText
        pobjZukei.lngValue1 = lngStartX + m2b(1)
        pobjZukei.lngValue2 = lngStartY + m2b(1)
        pobjZukei.lngValue5 = GetTextWidth(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue6 = GetTextHeight(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue7 = intFontsize
        pobjZukei.sngValue9 = 1
        pobjZukei.strStrings = strHyoujiMoji
        pobjZukei.lngGroopNo = lngGroop
        mcolZukeis.Add(pobjZukei)

        pobjZukei = Nothing
        strHyoujiMoji = "消費電力合計(W)" & vbCrLf
        pobjZukei = New Zukei

        pobjZukei.intType = Enum_Renamed.enFigureType.zbkText
        pobjZukei.lngValue1 = lngStartX + m2b(1)
        pobjZukei.lngValue2 = lngStartY + m2b(6)
        pobjZukei.lngValue5 = GetTextWidth(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue6 = GetTextHeight(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue7 = intFontsize
        pobjZukei.sngValue9 = 1
        pobjZukei.strStrings = strHyoujiMoji
        pobjZukei.lngGroopNo = lngGroop
        mcolZukeis.Add(pobjZukei)
        pobjZukei = Nothing


        '''3行目
        strHyoujiMoji = "風量合計(m3/h)" & vbCrLf
        pobjZukei = New Zukei

        pobjZukei.intType = Enum_Renamed.enFigureType.zbkText
        pobjZukei.lngValue1 = lngStartX + m2b(1)
        pobjZukei.lngValue2 = lngStartY + m2b(11)
        pobjZukei.lngValue5 = GetTextWidth(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue6 = GetTextHeight(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue7 = intFontsize
        pobjZukei.sngValue9 = 1
        pobjZukei.strStrings = strHyoujiMoji
        pobjZukei.lngGroopNo = lngGroop
        mcolZukeis.Add(pobjZukei)
        pobjZukei = Nothing

        '''4行目
        strHyoujiMoji = "比消費電力(W/(m3/h))" & vbCrLf
        pobjZukei = New Zukei

        pobjZukei.intType = Enum_Renamed.enFigureType.zbkText
        pobjZukei.lngValue1 = lngStartX + m2b(1)
        pobjZukei.lngValue2 = lngStartY + m2b(16)
        pobjZukei.lngValue5 = GetTextWidth(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue6 = GetTextHeight(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue7 = intFontsize
        pobjZukei.sngValue9 = 1
        pobjZukei.strStrings = strHyoujiMoji
        pobjZukei.lngGroopNo = lngGroop
        mcolZukeis.Add(pobjZukei)
        pobjZukei = Nothing

        ''''''''''''''''右部分

        strHyoujiMoji = RTrim(strLabel(14)) & vbCrLf
        ' Values go in the right column at x + 33, just past the divider at +32, with trailing
        ' spaces removed. The array order differs from the row order: strLabel(14) sits beside the
        ' power total and strLabel(15) beside the airflow total.
        pobjZukei = New Zukei

        pobjZukei.intType = Enum_Renamed.enFigureType.zbkText
        pobjZukei.lngValue1 = lngStartX + m2b(33)
        pobjZukei.lngValue2 = lngStartY + m2b(6)
        pobjZukei.lngValue5 = GetTextWidth(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue6 = GetTextHeight(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue7 = intFontsize
        pobjZukei.sngValue9 = 1
        pobjZukei.strStrings = strHyoujiMoji
        pobjZukei.lngGroopNo = lngGroop
        mcolZukeis.Add(pobjZukei)
        pobjZukei = Nothing

        strHyoujiMoji = RTrim(strLabel(15)) & vbCrLf
        pobjZukei = New Zukei

        pobjZukei.intType = Enum_Renamed.enFigureType.zbkText
        pobjZukei.lngValue1 = lngStartX + m2b(33)
        pobjZukei.lngValue2 = lngStartY + m2b(11)
        pobjZukei.lngValue5 = GetTextWidth(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue6 = GetTextHeight(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue7 = intFontsize
        pobjZukei.sngValue9 = 1
        pobjZukei.strStrings = strHyoujiMoji
        pobjZukei.lngGroopNo = lngGroop
        mcolZukeis.Add(pobjZukei)
        pobjZukei = Nothing

        ' strLabel(13) goes on the bottom row, beside the specific-power label.
        strHyoujiMoji = RTrim(strLabel(13)) & vbCrLf
        pobjZukei = New Zukei

        pobjZukei.intType = Enum_Renamed.enFigureType.zbkText
        pobjZukei.lngValue1 = lngStartX + m2b(33)
        pobjZukei.lngValue2 = lngStartY + m2b(16)
        pobjZukei.lngValue5 = GetTextWidth(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue6 = GetTextHeight(strHyoujiMoji, intFontsize)
        pobjZukei.lngValue7 = intFontsize
        pobjZukei.sngValue9 = 1
        pobjZukei.strStrings = strHyoujiMoji
        pobjZukei.lngGroopNo = lngGroop
        mcolZukeis.Add(pobjZukei)
        pobjZukei = Nothing

    End Sub

End Module
