' Builds a fixed duct-diameter table out of Zukei shape records and appends each one to the module
' collection mcolZukeis. First it fixes the table origin (lngDuctX, lngDuctY), where only intType
' changes the vertical position. Then it adds, in order, a type 0 frame, six horizontal type 25
' rules, a header text, and six rows from φ50 to φ250, each a type 26 text plus a type 43 shape.
' All offsets pass through m2b, and every shape gets group number 1000. The origin must be final
' before the first shape is built, and the header must be measured before the rows, because its
' half-height (lngDaiTekiyouY) positions every row's type 43 shape.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Module basZumen




    ''' <summary>
    ''' Of the parameters, only intType affects the output, and only through the origin. One call
    ''' always adds 20 shapes: the frame, 6 rules, the header and 6 rows of 2 shapes each.
    ''' </summary>
    Public Sub DrawLabelDuct(ByVal intZumenID As Short, ByVal intType As Short, ByRef colZukeis As Collection)
        Dim objZukei As Zukei

        Dim strSize As String
        Dim lngTextSize As Integer
        Dim lngColor As Integer
        Dim lngGroopNo As Integer
        Dim intTate As Short
        Dim intTateOpe As Short
        Dim intTatoPoint As Integer
        Dim intDanNo As Integer
        Dim lngYOLD As Integer
        Dim strMemoArr(-1) As String
        Dim strSojyokuDuct As String
        Dim strMemo As String
        Dim intMemoSu As Short
        Dim lngMemoNaname As Integer
        Dim lngDuctX As Integer
        Dim lngDuctY As Integer
        Dim lngDaiTekiyouY As Integer
        Dim intX As Short


        ' This value is overwritten with "D0" before each use below, so every descriptor ends in
        ' "D0".
        strSojyokuDuct = "D0-50"

        strMemo = ""
        intMemoSu = 0
        lngMemoNaname = 0

        ' The same size goes to GetTextWidth/GetTextHeight and into lngValue7 of each text shape,
        ' so each text's measured box matches the size it is stored with.
        lngTextSize = 3

        ' A single group number is shared by every shape this routine adds.
        lngGroopNo = 1000

        lngDuctX = 0
        lngDuctY = 0


        '測る手間を省くため必要なら後で消す
        lngDuctX = m2b(355) + m2b(18)

        '折れ曲がっている場合A421横のY座標と縦管の上部が一致する。
        If intType = 1 Then
            ' Only intType = 1 selects m2b(218). Any other value, including 0 or an unexpected
            ' code, falls to the m2b(203) branch.
            lngDuctY = m2b(218)
        Else
            lngDuctY = m2b(203)
        End If

        ' Horizontal indent of the size texts, which keeps them clear of the type 43 shapes. Those
        ' shapes span lngDuctX + m2b(4) to lngDuctX + m2b(17).
        intTatoPoint = m2b(20)

        ' Row pitch. It sets the gap between rules, the Y of each size row, and the frame height
        ' (intDanNo * 6 for six rows).
        intDanNo = 6


        ' Applied after the branch, so both origins shift by the same m2b(8). For intType = 1 the
        ' origin becomes m2b(218) - m2b(8).
        lngDuctY = lngDuctY - m2b(8)

        'ここで表示項目のみ表示
        'ここで表示項目のみ表示

        'ダクト
        objZukei = New Zukei
        ' The frame is anchored at the origin. Its lngValue5 of m2b(32) equals the span each rule
        ' below covers from lngDuctX.
        objZukei.intType = 0
        objZukei.lngValue1 = lngDuctX
        objZukei.lngValue2 = lngDuctY
        objZukei.lngValue5 = m2b(32)
        ' With intDanNo = 6 this is m2b(5) + m2b(36) + m2b(1): the first rule's offset, six row
        ' pitches, and one more unit.
        objZukei.lngValue6 = m2b(5) + m2b(intDanNo * 6) + m2b(1)
        objZukei.sngValue9 = 1
        objZukei.lngGroopNo = lngGroopNo
        mcolZukeis.Add(objZukei)

        ' lngYOLD carries the previous rule's Y so each rule is placed relative to the one before.
        ' intTateOpe has no initializer, so it starts at 0 and becomes 1 on the first pass.
        lngYOLD = 0
        For intX = 1 To 6
            intTateOpe = intTateOpe + 1

            objZukei = New Zukei

            objZukei.intType = 25
            objZukei.lngValue1 = lngDuctX
            ' The first rule sits at lngDuctY + m2b(5). Each later rule is m2b(6) below the
            ' previous one, so the sixth is at lngDuctY + m2b(5) plus five steps of m2b(6).
            If intTateOpe = 1 Then
                objZukei.lngValue2 = lngDuctY + m2b(5)
            Else
                objZukei.lngValue2 = lngYOLD + m2b(intDanNo)
            End If
            lngYOLD = objZukei.lngValue2

            ' Both endpoints share one Y, so each rule runs level from lngDuctX to lngDuctX +
            ' m2b(32).
            objZukei.lngValue3 = lngDuctX + m2b(32)
            objZukei.lngValue4 = objZukei.lngValue2

            objZukei.lngValue7 = 1
            objZukei.sngValue9 = 1
            objZukei.lngGroopNo = lngGroopNo
            mcolZukeis.Add(objZukei)

        Next

        ''********************************************************************************
        ''ダクトサイズ　ここはサイズと本数から割り出す１－９８９＝ダクト（１）
        ''行き
        ''********************************************************************************
        lngMemoNaname = 0

        ' The loop leaves intTateOpe at 6. Resetting it here is required so the size rows count
        ' from 1; without it, the first row would land at intTateOpe 7.
        intTateOpe = 0

        '管径====================================================================================
        strSize = "　　 ダクト径" & vbCrLf
        objZukei = New Zukei
        objZukei.intType = 26
        ' The header sits one m2b unit in and down from the origin. strSize ends in vbCrLf and is
        ' measured with it.
        objZukei.lngValue1 = lngDuctX + m2b(1)
        objZukei.lngValue2 = lngDuctY + m2b(1)
        objZukei.lngValue5 = GetTextWidth(strSize, lngTextSize)
        objZukei.lngValue6 = GetTextHeight(strSize, lngTextSize)
        objZukei.lngValue7 = lngTextSize
        ' Half the header text height. Under Option Strict Off the Double from "/" is rounded when
        ' stored in an Integer. This one value offsets the type 43 shape of every size row from
        ' its row's text Y.
        lngDaiTekiyouY = objZukei.lngValue6 / 2
        objZukei.sngValue9 = 1
        objZukei.strStrings = strSize
        objZukei.lngGroopNo = lngGroopNo
        Call mcolZukeis.Add(objZukei)

        ' This only drops the local reference; the collection keeps the shape. A New Zukei is
        ' created for each entry, so no two entries are the same object.
        objZukei = Nothing

        ' Row 1 (φ50). Each later block increments intTateOpe once, giving rows 2 to 6.
        intTateOpe = intTateOpe + 1

        strSize = "φ50" & vbCrLf
        objZukei = New Zukei
        objZukei.intType = 26
        ' Size texts start at lngDuctX + m2b(1) + m2b(20), i.e. indented by intTatoPoint past the
        ' header.
        objZukei.lngValue1 = lngDuctX + m2b(1) + intTatoPoint
        ' Row Y is lngDuctY + m2b(1 + 6 * row): row 1 gives m2b(7) and row 6 gives m2b(37). Here
        ' m2b takes the whole sum, whereas the rules add separate m2b terms. lngMemoNaname is 0,
        ' so the subtraction changes nothing.
        objZukei.lngValue2 = lngDuctY + m2b(1 + intDanNo * intTateOpe) - lngMemoNaname
        objZukei.lngValue5 = GetTextWidth(strSize, lngTextSize)
        objZukei.lngValue6 = GetTextHeight(strSize, lngTextSize)
        objZukei.lngValue7 = lngTextSize
        objZukei.sngValue9 = 1
        objZukei.strStrings = strSize
        objZukei.lngGroopNo = lngGroopNo
        Call mcolZukeis.Add(objZukei)

        objZukei = Nothing
        objZukei = New Zukei
        ' The type 43 shape shares its row's Y plus lngDaiTekiyouY. Its X points lngValue1,
        ' lngValue3 and lngValue5 lie at m2b(4), m2b(9) and m2b(17) from lngDuctX, all at one Y.
        objZukei.intType = 43
        objZukei.lngValue1 = lngDuctX + m2b(4)
        objZukei.lngValue2 = lngDuctY + m2b(1 + intDanNo * intTateOpe) + lngDaiTekiyouY - lngMemoNaname
        objZukei.lngValue5 = lngDuctX + m2b(17)
        objZukei.lngValue6 = objZukei.lngValue2
        objZukei.lngValue3 = lngDuctX + m2b(9)

        objZukei.lngValue4 = objZukei.lngValue6

        strSojyokuDuct = "D0"

        lngColor = 50
        ' With lngColor = 50 the descriptor becomes "1,R,50,50φ,Duct50,5,36,D0"; the size appears
        ' in three places.
        objZukei.strStrings = "1,R," & lngColor & "," & lngColor & "φ," & "Duct" & lngColor & ",5,36," & strSojyokuDuct

        '数値が大きいほど大きい
        Select Case lngColor
            ' lngValue7 is chosen from lngColor. In this routine the six blocks take 50→4, 100→5,
            ' 125→6, 150→7, 200→8 and 250→9. A size with no Case leaves lngValue7 at its default.
            Case 50
                objZukei.lngValue7 = 4
            Case 100
                objZukei.lngValue7 = 5
            Case 125
                objZukei.lngValue7 = 6
            Case 150
                objZukei.lngValue7 = 7
            Case 200
                objZukei.lngValue7 = 8
            Case 250
                objZukei.lngValue7 = 9
            Case 300
                objZukei.lngValue7 = 10
            Case 350
                objZukei.lngValue7 = 11

            Case 999
                objZukei.lngValue7 = 12
            Case 75
                objZukei.lngValue7 = 22
        End Select

        ' The type 43 shape joins the same group as the text above it.
        objZukei.lngGroopNo = lngGroopNo
        mcolZukeis.Add(objZukei)
        objZukei = Nothing

        ' Row 2 (φ100) repeats the row-1 pattern with intTateOpe = 2, giving text Y lngDuctY +
        ' m2b(13).
        intTateOpe = intTateOpe + 1

        strSize = "φ100" & vbCrLf
        objZukei = New Zukei
        objZukei.intType = 26
        objZukei.lngValue1 = lngDuctX + m2b(1) + intTatoPoint
        objZukei.lngValue2 = lngDuctY + m2b(1 + intDanNo * intTateOpe) - lngMemoNaname
        objZukei.lngValue5 = GetTextWidth(strSize, lngTextSize)
        objZukei.lngValue6 = GetTextHeight(strSize, lngTextSize)
        objZukei.lngValue7 = lngTextSize
        objZukei.sngValue9 = 1
        objZukei.strStrings = strSize
        objZukei.lngGroopNo = lngGroopNo
        Call mcolZukeis.Add(objZukei)

        objZukei = Nothing
        objZukei = New Zukei
        objZukei.intType = 43
        objZukei.lngValue1 = lngDuctX + m2b(4)
        objZukei.lngValue2 = lngDuctY + m2b(1 + intDanNo * intTateOpe) + lngDaiTekiyouY - lngMemoNaname
        objZukei.lngValue5 = lngDuctX + m2b(17)
        objZukei.lngValue6 = objZukei.lngValue2
        objZukei.lngValue3 = lngDuctX + m2b(9)

        objZukei.lngValue4 = objZukei.lngValue6

        strSojyokuDuct = "D0"

        lngColor = 100
        ' For this row the descriptor is "1,R,100,100φ,Duct100,5,36,D0", and the Select below
        ' takes Case 100, setting lngValue7 to 5.
        objZukei.strStrings = "1,R," & lngColor & "," & lngColor & "φ," & "Duct" & lngColor & ",5,36," & strSojyokuDuct

        '数値が大きいほど大きい
        Select Case lngColor
            Case 50
                objZukei.lngValue7 = 4
            Case 100
                objZukei.lngValue7 = 5
            Case 125
                objZukei.lngValue7 = 6
            Case 150
                objZukei.lngValue7 = 7
            Case 200
                objZukei.lngValue7 = 8
            Case 250
                objZukei.lngValue7 = 9
            Case 300
                objZukei.lngValue7 = 10
            Case 350
                objZukei.lngValue7 = 11

            Case 999
                objZukei.lngValue7 = 12
            Case 75
                objZukei.lngValue7 = 22
        End Select

        objZukei.lngGroopNo = lngGroopNo
        mcolZukeis.Add(objZukei)
        objZukei = Nothing

        ' Row 3 (φ125): text Y is lngDuctY + m2b(19).
        intTateOpe = intTateOpe + 1

        strSize = "φ125" & vbCrLf
        objZukei = New Zukei
        objZukei.intType = 26
        objZukei.lngValue1 = lngDuctX + m2b(1) + intTatoPoint
        objZukei.lngValue2 = lngDuctY + m2b(1 + intDanNo * intTateOpe) - lngMemoNaname
        objZukei.lngValue5 = GetTextWidth(strSize, lngTextSize)
        objZukei.lngValue6 = GetTextHeight(strSize, lngTextSize)
        objZukei.lngValue7 = lngTextSize
        objZukei.sngValue9 = 1
        objZukei.strStrings = strSize
        objZukei.lngGroopNo = lngGroopNo
        Call mcolZukeis.Add(objZukei)

        objZukei = Nothing
        objZukei = New Zukei
        objZukei.intType = 43
        objZukei.lngValue1 = lngDuctX + m2b(4)
        objZukei.lngValue2 = lngDuctY + m2b(1 + intDanNo * intTateOpe) + lngDaiTekiyouY - lngMemoNaname
        objZukei.lngValue5 = lngDuctX + m2b(17)
        objZukei.lngValue6 = objZukei.lngValue2
        objZukei.lngValue3 = lngDuctX + m2b(9)

        objZukei.lngValue4 = objZukei.lngValue6

        strSojyokuDuct = "D0"

        ' Size 125 gives lngValue7 = 6 through the Select below.
        lngColor = 125
        objZukei.strStrings = "1,R," & lngColor & "," & lngColor & "φ," & "Duct" & lngColor & ",5,36," & strSojyokuDuct

        '数値が大きいほど大きい
        Select Case lngColor
            Case 50
                objZukei.lngValue7 = 4
            Case 100
                objZukei.lngValue7 = 5
            Case 125
                objZukei.lngValue7 = 6
            Case 150
                objZukei.lngValue7 = 7
            Case 200
                objZukei.lngValue7 = 8
            Case 250
                objZukei.lngValue7 = 9
            Case 300
                objZukei.lngValue7 = 10
            Case 350
                objZukei.lngValue7 = 11

            Case 999
                objZukei.lngValue7 = 12
            Case 75
                objZukei.lngValue7 = 22
        End Select

        objZukei.lngGroopNo = lngGroopNo
        mcolZukeis.Add(objZukei)
        objZukei = Nothing

        ' Row 4 (φ150): text Y is lngDuctY + m2b(25).
        intTateOpe = intTateOpe + 1

        strSize = "φ150" & vbCrLf
        objZukei = New Zukei
        objZukei.intType = 26
        objZukei.lngValue1 = lngDuctX + m2b(1) + intTatoPoint
        objZukei.lngValue2 = lngDuctY + m2b(1 + intDanNo * intTateOpe) - lngMemoNaname
        objZukei.lngValue5 = GetTextWidth(strSize, lngTextSize)
        objZukei.lngValue6 = GetTextHeight(strSize, lngTextSize)
        objZukei.lngValue7 = lngTextSize
        objZukei.sngValue9 = 1
        objZukei.strStrings = strSize
        objZukei.lngGroopNo = lngGroopNo
        Call mcolZukeis.Add(objZukei)

        objZukei = Nothing
        objZukei = New Zukei
        objZukei.intType = 43
        objZukei.lngValue1 = lngDuctX + m2b(4)
        objZukei.lngValue2 = lngDuctY + m2b(1 + intDanNo * intTateOpe) + lngDaiTekiyouY - lngMemoNaname
        objZukei.lngValue5 = lngDuctX + m2b(17)
        objZukei.lngValue6 = objZukei.lngValue2
        objZukei.lngValue3 = lngDuctX + m2b(9)

        objZukei.lngValue4 = objZukei.lngValue6

        strSojyokuDuct = "D0"

        ' Size 150 gives descriptor "1,R,150,150φ,Duct150,5,36,D0" and lngValue7 = 7.
        lngColor = 150
        objZukei.strStrings = "1,R," & lngColor & "," & lngColor & "φ," & "Duct" & lngColor & ",5,36," & strSojyokuDuct

        '数値が大きいほど大きい
        Select Case lngColor
            Case 50
                objZukei.lngValue7 = 4
            Case 100
                objZukei.lngValue7 = 5
            Case 125
                objZukei.lngValue7 = 6
            Case 150
                objZukei.lngValue7 = 7
            Case 200
                objZukei.lngValue7 = 8
            Case 250
                objZukei.lngValue7 = 9
            Case 300
                objZukei.lngValue7 = 10
            Case 350
                objZukei.lngValue7 = 11

            Case 999
                objZukei.lngValue7 = 12
            Case 75
                objZukei.lngValue7 = 22
        End Select

        objZukei.lngGroopNo = lngGroopNo
        mcolZukeis.Add(objZukei)
        objZukei = Nothing

        ' Row 5 (φ200): text Y is lngDuctY + m2b(31).
        intTateOpe = intTateOpe + 1

        strSize = "φ200" & vbCrLf
        objZukei = New Zukei
        objZukei.intType = 26
        objZukei.lngValue1 = lngDuctX + m2b(1) + intTatoPoint
        objZukei.lngValue2 = lngDuctY + m2b(1 + intDanNo * intTateOpe) - lngMemoNaname
        objZukei.lngValue5 = GetTextWidth(strSize, lngTextSize)
        objZukei.lngValue6 = GetTextHeight(strSize, lngTextSize)
        objZukei.lngValue7 = lngTextSize
        objZukei.sngValue9 = 1
        objZukei.strStrings = strSize
        objZukei.lngGroopNo = lngGroopNo
        Call mcolZukeis.Add(objZukei)

        objZukei = Nothing
        objZukei = New Zukei
        objZukei.intType = 43
        objZukei.lngValue1 = lngDuctX + m2b(4)
        objZukei.lngValue2 = lngDuctY + m2b(1 + intDanNo * intTateOpe) + lngDaiTekiyouY - lngMemoNaname
        objZukei.lngValue5 = lngDuctX + m2b(17)
        objZukei.lngValue6 = objZukei.lngValue2
        objZukei.lngValue3 = lngDuctX + m2b(9)

        objZukei.lngValue4 = objZukei.lngValue6

        strSojyokuDuct = "D0"

        ' Size 200 gives lngValue7 = 8.
        lngColor = 200
        objZukei.strStrings = "1,R," & lngColor & "," & lngColor & "φ," & "Duct" & lngColor & ",5,36," & strSojyokuDuct

        '数値が大きいほど大きい
        Select Case lngColor
            Case 50
                objZukei.lngValue7 = 4
            Case 100
                objZukei.lngValue7 = 5
            Case 125
                objZukei.lngValue7 = 6
            Case 150
                objZukei.lngValue7 = 7
            Case 200
                objZukei.lngValue7 = 8
            Case 250
                objZukei.lngValue7 = 9
            Case 300
                objZukei.lngValue7 = 10
            Case 350
                objZukei.lngValue7 = 11

            Case 999
                objZukei.lngValue7 = 12
            Case 75
                objZukei.lngValue7 = 22
        End Select

        objZukei.lngGroopNo = lngGroopNo
        mcolZukeis.Add(objZukei)
        objZukei = Nothing

        ' Row 6 (φ250) is the last: intTateOpe = 6 puts its text at lngDuctY + m2b(37). The frame
        ' height of m2b(5) + m2b(36) + m2b(1) is sized for six rows.
        intTateOpe = intTateOpe + 1

        strSize = "φ250" & vbCrLf
        objZukei = New Zukei
        objZukei.intType = 26
        objZukei.lngValue1 = lngDuctX + m2b(1) + intTatoPoint
        objZukei.lngValue2 = lngDuctY + m2b(1 + intDanNo * intTateOpe) - lngMemoNaname
        objZukei.lngValue5 = GetTextWidth(strSize, lngTextSize)
        objZukei.lngValue6 = GetTextHeight(strSize, lngTextSize)
        objZukei.lngValue7 = lngTextSize
        objZukei.sngValue9 = 1
        objZukei.strStrings = strSize
        objZukei.lngGroopNo = lngGroopNo
        Call mcolZukeis.Add(objZukei)

        objZukei = Nothing
        objZukei = New Zukei
        objZukei.intType = 43
        objZukei.lngValue1 = lngDuctX + m2b(4)
        objZukei.lngValue2 = lngDuctY + m2b(1 + intDanNo * intTateOpe) + lngDaiTekiyouY - lngMemoNaname
        objZukei.lngValue5 = lngDuctX + m2b(17)
        objZukei.lngValue6 = objZukei.lngValue2
        objZukei.lngValue3 = lngDuctX + m2b(9)

        objZukei.lngValue4 = objZukei.lngValue6

        strSojyokuDuct = "D0"

        ' Size 250 gives lngValue7 = 9, the largest value this routine produces.
        lngColor = 250
        objZukei.strStrings = "1,R," & lngColor & "," & lngColor & "φ," & "Duct" & lngColor & ",5,36," & strSojyokuDuct

        '数値が大きいほど大きい
        Select Case lngColor
            Case 50
                objZukei.lngValue7 = 4
            Case 100
                objZukei.lngValue7 = 5
            Case 125
                objZukei.lngValue7 = 6
            Case 150
                objZukei.lngValue7 = 7
            Case 200
                objZukei.lngValue7 = 8
            Case 250
                objZukei.lngValue7 = 9
            Case 300
                objZukei.lngValue7 = 10
            Case 350
                objZukei.lngValue7 = 11

            Case 999
                objZukei.lngValue7 = 12
            Case 75
                objZukei.lngValue7 = 22
        End Select

        ' This is the 20th and last shape added by this call, still in group 1000.
        objZukei.lngGroopNo = lngGroopNo
        mcolZukeis.Add(objZukei)
        objZukei = Nothing


    End Sub

End Module
