' Builds and draws the symbol legend (記号説明) table on a GDI device context. The grid
' frmMain.flexSymbolList serves as a catalogue of symbol types. Column 1 holds the label, column 2
' the type number, column 3 text passed to the symbol, and column 4 a 0/1 flag for the types
' present in the drawing. The routine fills the catalogue once, clears the flags, and sets them
' from mcolZukeisDuctPlan and mcolZukeis. It then rules one row per flagged type under a header
' row and draws a sample Zukei and its label in each row.
Option Strict Off
Option Explicit On

Partial Module basZumen

    ' 記号説明
    Public Sub DrawZumenSymbolList(ByRef hdc As Integer)
        Dim poiP5 As POINTAPI
        Dim penL0 As Integer
        Dim colItem As Zukei
        Dim lngType As Short
        Dim i As Short, j As Integer
        Dim lngX As Integer
        Dim lngY As Integer
        Dim ObjectZusym As Integer
        Dim intJ As Short
        Dim lngXZ As Integer
        Dim lngYStart As Integer

        '外枠を描く
        penL0 = CreatePen(0, 1, RGB(0, 0, 0))
        ObjectZusym = SelectObject(hdc, penL0)

        ' The legend's top edge is 20 when LayIni.Hanrei0 is 0 and 10 otherwise; every rule,
        ' symbol and text below is offset from it.
        If LayIni.Hanrei0 = 0 Then
            lngYStart = 20
        Else
            lngYStart = 10
        End If
        ' lngX is the left edge and lngXZ the divider between the symbol and name columns; despite
        ' its name, lngY is the x of the right edge. j is the row height.
        lngX = 20
        lngXZ = 30
        lngY = 70
        j = 5

        'GUI ADD START 2010/01/01(Fri) ---------------------------------------------
        If frmMain.flexSymbolList.Rows.Count = 1 Then
            ' A grid holding only its header row is filled once with every known type,
            ' tab-separated into columns 0 to 2; later calls skip this and reuse the rows.
            frmMain.flexSymbolList.AddItem("zktSymbolFan" & vbTab & "自然給気口" & vbTab & 5)
            frmMain.flexSymbolList.AddItem("zktSymbolFan2" & vbTab & "常時換気扇" & vbTab & 6)
            frmMain.flexSymbolList.AddItem("zktSymbolFan5" & vbTab & "常時給排換気扇" & vbTab & 9)
            frmMain.flexSymbolList.AddItem("zktSymbolFan4" & vbTab & "常時熱交給排換気扇" & vbTab & 8)
            frmMain.flexSymbolList.AddItem("zktFillBoxQhi" & vbTab & "常時給排換気扇（天埋形）" & vbTab & 22)
            frmMain.flexSymbolList.AddItem("zktSymbolFan9" & vbTab & "冷暖Q-hi" & vbTab & 13)
            frmMain.flexSymbolList.AddItem("zktFillBox" & vbTab & "換気扇" & vbTab & 19)
            frmMain.flexSymbolList.AddItem("zktFillBoxNetu" & vbTab & "熱交気調換気扇" & vbTab & 21)
            frmMain.flexSymbolList.AddItem("zktFillBoxRange" & vbTab & "レンジ" & vbTab & 20)
            frmMain.flexSymbolList.AddItem("zktFillBoxGril" & vbTab & "給排気グリル" & vbTab & 47)
            frmMain.flexSymbolList.AddItem("zktSymbolMainUnit" & vbTab & "換気ユニット" & vbTab & 27)
            frmMain.flexSymbolList.AddItem("zktFillBox30" & vbTab & "部屋干しファン" & vbTab & 23)
            'GUI ADD E N D --------------------------------------------------------------

            frmMain.flexSymbolList.AddItem("zktSymbolNano" & vbTab & "天埋ナノイー発生機" & vbTab & 51)

            frmMain.flexSymbolList.AddItem("zktSymbolAirOut" & vbTab & "吹き出し口" & vbTab & 36)
            frmMain.flexSymbolList.AddItem("zktSymbolAirOut2" & vbTab & "吹き出し口" & vbTab & 38)
            frmMain.flexSymbolList.AddItem("zktSymbolAirOut3" & vbTab & "吹き出し口" & vbTab & 40)
            frmMain.flexSymbolList.AddItem("zktSymbolAirIn" & vbTab & "吸い込み口" & vbTab & 37)
            frmMain.flexSymbolList.AddItem("zktSymbolAirIn2" & vbTab & "吸い込み口" & vbTab & 39)
            frmMain.flexSymbolList.AddItem("zktSymbolAirIn3" & vbTab & "吸い込み口" & vbTab & 41)
            frmMain.flexSymbolList.AddItem("zktSymbolVentBox" & vbTab & "吸い込み口" & vbTab & 31)
            frmMain.flexSymbolList.AddItem("zktSymbolFan7" & vbTab & "給気フード" & vbTab & 11)
            frmMain.flexSymbolList.AddItem("zktSymbolFan6" & vbTab & "排気フード" & vbTab & 10)
            frmMain.flexSymbolList.AddItem("zktSymbolFan8" & vbTab & "給排気フード" & vbTab & 12)
            frmMain.flexSymbolList.AddItem("zktSymbolChanber" & vbTab & "分岐チャンバー" & vbTab & 33)
            frmMain.flexSymbolList.AddItem("zktSymbolYKan" & vbTab & "分岐Ｙ管" & vbTab & 32)
            frmMain.flexSymbolList.AddItem("zktSymbolJUnit" & vbTab & "空清フィルター" & vbTab & 42)

            'GUI ADD START 2010/01/01(Fri) ---------------------------------------------
            frmMain.flexSymbolList.AddItem("zktSymbolVent0" & vbTab & "通気あり" & vbTab & 14)
            frmMain.flexSymbolList.AddItem("zktSymbolVent1" & vbTab & "通気可" & vbTab & 15)
            frmMain.flexSymbolList.AddItem("zktSymbolVent2" & vbTab & "通気なし" & vbTab & 16) '恐らく未使用
            'GUI ADD E N D --------------------------------------------------------------


        Else
            ' Later calls reset only the column 4 flags, so types no longer in the drawing drop
            ' out of the legend; column 3 is not cleared and keeps text from an earlier call.
            For i = 1 To frmMain.flexSymbolList.Rows.Count - 1
                frmMain.flexSymbolList.SetData(i, 4, 0)
            Next
        End If

        'フラグを１にする ダクト用
        For Each colItem In mcolZukeisDuctPlan
            For i = 1 To frmMain.flexSymbolList.Rows.Count - 1
                ' Types 29 and 30 have no rows of their own and are counted under the rows for
                ' types 11 and 10.
                lngType = colItem.intType

                If lngType = 29 Then
                    lngType = 11
                End If

                If lngType = 30 Then
                    lngType = 10
                End If

                ' Only the first row with a matching type is flagged; when several duct items
                ' share a type, the last one processed leaves its strStrings in column 3.
                If lngType = CDbl(frmMain.flexSymbolList.GetData(i, 2)) Then
                    frmMain.flexSymbolList.SetData(i, 4, 1)
                    frmMain.flexSymbolList.SetData(i, 3, colItem.strStrings)
                    Exit For
                End If
            Next
        Next
        colItem = Nothing
        'フラグを１にする 外枠用
        For Each colItem In mcolZukeis
            For i = 1 To frmMain.flexSymbolList.Rows.Count - 1
                ' Items from mcolZukeis only set the flag, leave column 3 alone and get no type
                ' remapping.
                If colItem.intType = CDbl(frmMain.flexSymbolList.GetData(i, 2)) Then
                    frmMain.flexSymbolList.SetData(i, 4, 1)
                    Exit For
                End If
            Next
        Next
        colItem = Nothing
        ' The flagged count must be known before ruling, because it fixes the number of rules and
        ' the length of the vertical lines.
        intJ = 0
        '１の個数を調べる
        For i = 1 To frmMain.flexSymbolList.Rows.Count - 1
            If CIntSafty(CStr(frmMain.flexSymbolList.GetData(i, 4))) = 1 Then
                intJ = intJ + 1
            End If
        Next
        MoveToEx(hdc, m2tX(m2b(lngX)), m2tY(m2b(lngYStart)), poiP5)
        LineTo(hdc, m2tX(m2b(lngY)), m2tY(m2b(lngYStart)))
        ' Draws intJ+1 rules below the top edge, one closing the header and one per flagged type;
        ' with lngYStart 20 and three flagged rows, rules fall at y 20, 25, 30, 35 and 40.
        For i = 1 To CShort(intJ + 1)
            MoveToEx(hdc, m2tX(m2b(lngX)), m2tY(m2b(lngYStart + j * i)), poiP5)
            LineTo(hdc, m2tX(m2b(lngY)), m2tY(m2b(lngYStart + j * i)))
        Next i
        ' Vertical lines are drawn at the divider and the right edge only, each from the top edge
        ' down to the last rule.
        MoveToEx(hdc, m2tX(m2b(lngXZ)), m2tY(m2b(lngYStart)), poiP5)
        LineTo(hdc, m2tX(m2b(lngXZ)), m2tY(m2b(lngYStart + j * (intJ + 1))))
        MoveToEx(hdc, m2tX(m2b(lngY)), m2tY(m2b(lngYStart)), poiP5)
        LineTo(hdc, m2tX(m2b(lngY)), m2tY(m2b(lngYStart + j * (intJ + 1))))

        ' 一旦選択を解除
        SelectObject(hdc, ObjectZusym)
        ' The previous object is selected back before the pen is deleted, so the pen is no longer
        ' in the DC when it is freed.
        DeleteObject(penL0)

        'Font work
        '3mm
        ObjectZusym = CreateFont(m2b(3) * L_W.Ratio, m2b(3) / 2 * L_W.Ratio, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")

        ' penL0 is reused to hold the object the font displaced, so it can be restored at the end.
        penL0 = SelectObject(hdc, ObjectZusym)

        ' TextOut's last argument is a byte count; these headers are double-byte characters in the
        ' ANSI code page, so two characters give 4 and three give 6, as AnsiLenB computes for the
        ' labels below.
        TextOut(hdc, m2tX(m2b(lngX + 1 + 1)), m2tY(m2b(lngYStart + 1)), "記号", 4)
        TextOut(hdc, m2tX(m2b(lngXZ + 1 + 10)), m2tY(m2b(lngYStart + 1)), "名　称", 6)
        intJ = 0
        ' Flagged rows are recounted in the same order as before, so the n-th flagged type lands
        ' in the n-th row under the header.
        For i = 1 To frmMain.flexSymbolList.Rows.Count - 1
            If CIntSafty(CStr(frmMain.flexSymbolList.GetData(i, 4))) = 1 Then
                intJ = intJ + 1
                colItem = New Zukei
                colItem.intType = frmMain.flexSymbolList.GetData(i, 2)
                ' The symbol is centred in its cell: x 25 lies midway between 20 and 30, and 20/8
                ' = 2.5 is half a row; both are scaled by 3.9375. For lngYStart 20 and the first
                ' flagged row, the products are 25 × 3.9375 = 98.4375 and 27.5 × 3.9375 =
                ' 108.28125.
                colItem.lngValue1 = (lngX + 5) * 3.9375
                colItem.lngValue2 = (lngYStart + 20 / 8 + j * intJ) * 3.9375    '図面座標に変換

                ' For these types lngValue5 becomes m2b(2) only when it is below m2b(5); every
                ' other type gets m2b(2) unconditionally.
                If colItem.intType = 27 Or colItem.intType = 28 Or colItem.intType = 42 Or colItem.intType = 29 Or colItem.intType = 30 Or colItem.intType = 31 Or colItem.intType = 32 Or colItem.intType = 54 Or colItem.intType = 48 Or colItem.intType = 34 Or colItem.intType = 35 Or colItem.intType = 36 Or colItem.intType = 37 Or colItem.intType = 38 Or colItem.intType = 39 Or colItem.intType = 40 Or colItem.intType = 41 Or colItem.intType = 55 Or colItem.intType = 56 Or colItem.intType = 57 Or colItem.intType = 33 Then
                    If colItem.lngValue5 < m2b(5) Then
                        colItem.lngValue5 = m2b(2)
                    End If
                Else
                    If colItem.intType = 14 Or colItem.intType = 15 Or colItem.intType = 16 Then
                        colItem.lngValue5 = m2b(2)
                    Else   '大きさofFan
                        colItem.lngValue5 = m2b(2)
                    End If
                End If


                ' Listed types get lngValue6 of 0. Of the rest, 19, 20 and 47 also get lngValue7
                ' of m2b(2) and both coordinates reduced by 2.5, while 21, 22, 23 and 51 get
                ' lngValue6 of 0.
                If colItem.intType = 14 Or colItem.intType = 15 Or colItem.intType = 16 _
                    Or colItem.intType = 27 Or colItem.intType = 28 Or colItem.intType = 42 Or colItem.intType = 29 Or colItem.intType = 30 Or colItem.intType = 31 Or colItem.intType = 32 Or colItem.intType = 54 Or colItem.intType = 48 Or colItem.intType = 34 Or colItem.intType = 35 Or colItem.intType = 36 Or colItem.intType = 37 Or colItem.intType = 38 Or colItem.intType = 39 Or colItem.intType = 40 Or colItem.intType = 41 Or colItem.intType = 55 Or colItem.intType = 56 Or colItem.intType = 57 _
                    Or colItem.intType = 33 Or colItem.intType = 49 Or colItem.intType = 50 Or colItem.intType = 62 Then
                    colItem.lngValue6 = 0
                Else

                    If colItem.intType = 19 Then
                        colItem.lngValue5 = m2b(2)
                        colItem.lngValue7 = m2b(2)
                        colItem.lngValue1 = colItem.lngValue1 - 2.5
                        colItem.lngValue2 = colItem.lngValue2 - 2.5
                    ElseIf colItem.intType = 20 Then
                        colItem.lngValue5 = m2b(2)
                        colItem.lngValue7 = m2b(2)
                        colItem.lngValue1 = colItem.lngValue1 - 2.5
                        colItem.lngValue2 = colItem.lngValue2 - 2.5
                    ElseIf colItem.intType = 47 Then
                        colItem.lngValue5 = m2b(2)
                        colItem.lngValue7 = m2b(2)
                        colItem.lngValue1 = colItem.lngValue1 - 2.5
                        colItem.lngValue2 = colItem.lngValue2 - 2.5
                    ElseIf colItem.intType = 21 Then
                        colItem.lngValue5 = m2b(2)
                        colItem.lngValue6 = 0
                    ElseIf colItem.intType = 22 Then
                        colItem.lngValue5 = m2b(2)
                        colItem.lngValue6 = 0
                    ElseIf colItem.intType = 23 Then
                        colItem.lngValue5 = m2b(2)
                        colItem.lngValue6 = 0
                    ElseIf colItem.intType = 51 Then
                        colItem.lngValue5 = m2b(2)
                        colItem.lngValue6 = 0
                        'おそらくここは通らない
                    Else


                        ' Any type not matched above gets lngValue6 of 90, except type 8, which
                        ' gets 180.
                        If colItem.intType = 8 Then
                            colItem.lngValue6 = 180
                        Else
                            colItem.lngValue6 = 90
                        End If
                    End If
                End If

                ' Column 3 holds text only for types found in mcolZukeisDuctPlan during this or an
                ' earlier call.
                colItem.strStrings = frmMain.flexSymbolList.GetData(i, 3)
                colItem.Draw(hdc)
                colItem = Nothing

                ' The label from column 1 is written one unit right of the divider and one unit
                ' below the top of the row its symbol was drawn in.
                TextOut(hdc, m2tX(m2b(lngXZ + 1)), m2tY(m2b(lngYStart + 1 + j * intJ)), CStr(frmMain.flexSymbolList.GetData(i, 1)), AnsiLenB(CStr(frmMain.flexSymbolList.GetData(i, 1))))


            End If
        Next
        ' 一旦選択を解除
        SelectObject(hdc, penL0)
        ' The object displaced by the font is selected back before the font is deleted.
        DeleteObject(ObjectZusym)

    End Sub
End Module
