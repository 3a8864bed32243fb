' Builds a duct-size legend on the drawing held in mcolZukeis. It finds which duct diameters occur
' among the type-43 entries of mcolZukeisDuctPlan and works out a row height for each one. It then
' replaces every group-1000 shape with a new framed table listing those sizes. Position carries
' from one call to the next through the group-1000 frame, which is read before the old legend is
' deleted and is then rewritten at the same point. The steps must run in this order: read the old
' frame, collect size flags, size the rows, delete group 1000, then add the frame, divider,
' heading and one text-plus-sample-line pair per size.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Partial Module basZumen

    ''' <summary>
    ''' Works on the module-level collections mcolZukeis and mcolZukeisDuctPlan. intType only
    ''' chooses the default Y position when no earlier legend frame exists. Every shape added here
    ''' carries lngGroopNo 1000, which is how the next call finds and removes them.
    ''' </summary>
    Public Sub DrawLabelDuct_Size(ByVal intZumenID As Short, ByVal intType As Short, ByRef colZukeis As Collection)
        ' ダクト長さラベル作成
        '
        Dim lngTextHeight As Integer
        Dim lngTextWidth As Integer
        Dim typZukei As Zukei
        Dim i As Short = 0
        Dim j As Short
        Dim k As Short
        Dim strLabel As String
        Dim lngSumDuctLENGTH As Integer
        Dim lngDuctLengthX As Integer = 0
        Dim lngDuctLengthY As Integer = 0
        Dim lngDuctLengthW As Integer
        Dim lngDuctLengthH As Integer
        Dim lngDuctLengthR As Integer
        '-------------------------------------
        Dim lngDuctLength As Integer
        Dim strLabels() As String = {}
        Dim intCnt As Short
        Dim n As Short
        Dim n_G As Short
        Dim strDuctTYPE As String = "D0-50"
        Dim intGroopNo As Integer
        Dim lngView_X As Integer
        Dim lngView_Y As Integer
        Dim lngX As Integer
        Dim lngY As Integer
        Dim lngYdim As Integer
        Dim strSize As String
        Dim strDuct_Size As String = ""
        Dim lngTextWidthCYCLE As Integer
        ' Row heights are held as Short, so each computed height must fit that range or the
        ' implicit conversion overflows. Slot 8 is the A0/A1 row.
        Dim intDuctLength() As Short         '0:50φ,1:75φ,2:100φ,3:125φ,4:150φ,5:200φ,6:250φ,7:300φ,8:=400φ  
        Dim intDuctLenghNew As Short
        Dim strSelectDuct_Size As String
        Dim intDuctKind As Short = 0

        '--------X,Y位置の取得-------
        Dim lngSum_stand As Integer
        Dim lngSum_motor As Integer
        Dim lngXplus As Integer
        Dim lngBox_1 As Integer = 0
        Dim lngBox_2 As Integer = 0
        Dim strSel_Duct_Size As String
        ' Presence flags, set to 1 when a size occurs in the duct plan. Slot 8 collects entries
        ' whose code field is A0 or A1, whatever their diameter.
        Dim blnCheck() As Short
        Dim lngZukei_YCount As Integer
        Dim lngSize_X_Start As Integer

        ' Reads back the frame (type 0) drawn by an earlier call, so the new legend lands on the
        ' same lngValue1/lngValue2 point. If several group-1000 frames exist, the last one in the
        ' collection wins.
        For Each typZukei In mcolZukeis
            If typZukei.lngGroopNo = 1000 Then
                ' データ型設定
                If typZukei.intType = 0 Then ' 枠
                    lngBox_1 = typZukei.lngValue1
                    lngBox_2 = typZukei.lngValue2
                    lngDuctLengthX = typZukei.lngValue5
                    lngDuctLengthY = typZukei.lngValue6
                    Debug.Print("lngBox_1=" & lngBox_1 & "," & lngBox_2)
                End If
            End If
        Next
        Debug.Print("lngBox_1=" & lngBox_1 & "," & lngBox_2)
        ' No earlier frame was found, so a fixed default corner is used, with Y taken from 218 for
        ' intType 1 or 203 otherwise, less 8, through m2b. A frame that really sits at 0,0 is also
        ' treated as missing.
        If lngBox_1 = 0 And lngBox_2 = 0 Then
            lngBox_1 = m2b(355) + m2b(18)
            If intType = 1 Then
                lngBox_2 = m2b(218)
            Else
                lngBox_2 = m2b(203)
            End If
            lngBox_2 = lngBox_2 - m2b(8)
        End If

        ReDim blnCheck(9)
        strSel_Duct_Size = ""
        intCnt = 0
        For n = 0 To 8
            blnCheck(n) = 0
        Next n

        ' Each type-43 strStrings is a comma list: field 3 holds the diameter label such as 100φ,
        ' and field 7 holds a code. Code A0 or A1 overrides the diameter and goes to slot 8. A
        ' label outside the eight listed strings sets no flag but still counts in intCnt, so the
        ' legend can then be drawn with only its frame, divider and heading.
        For Each typZukei In mcolZukeisDuctPlan
            If typZukei.intType = 43 Then        ' ダクトレングス(長さ)

                ' Fields 3 and 7 of the split list are read, so each type-43 entry is expected to
                ' carry at least eight comma fields.
                n_G = SplitStringByDelimiter(typZukei.strStrings, strLabels, ",")
                strSel_Duct_Size = strLabels(3)              ' ダクトのセットバック
                '' defこちらのサイズがあるか無いかチェック
                If strLabels(7) = "A0" Or strLabels(7) = "A1" Then
                    blnCheck(8) = 1
                Else
                    Select Case strSel_Duct_Size         ' ダクトのセットバック
                        Case "50φ"
                            blnCheck(0) = 1
                        Case "75φ"
                            blnCheck(1) = 1
                        Case "100φ"
                            blnCheck(2) = 1
                        Case "125φ"
                            blnCheck(3) = 1
                        Case "150φ"
                            blnCheck(4) = 1
                        Case "200φ"
                            blnCheck(5) = 1
                        Case "250φ"
                            blnCheck(6) = 1
                        Case "300φ"
                            blnCheck(7) = 1
                    End Select
                End If
                intCnt = intCnt + 1                 '変数セット()
            End If
        Next
        ''--------------
        lngSumDuctLENGTH = 0
        ' ReDim sets every slot back to 0, so sizes that are not flagged add nothing to the total
        ' height below.
        ReDim intDuctLength(9)                     '------------------------長さ
        intDuctLenghNew = 0
        lngDuctLengthW = 0
        lngDuctLength = 0                        ' ダクトレングス 長さ
        lngDuctLengthR = 0

        '
        lngDuctLengthH = 6
        ' Each flagged slot n is given two passes. The first scales DuctLINE_Weight by
        ' gsngDuctRatioNew. The second does not, and it writes the same slot, so the stored height
        ' is DuctLINE_Weight(n)/L_W.Ratio after padding or clamping. Example: if that quotient is
        ' below m2b(6), the row becomes m2b(6); if it is above, the row is the quotient plus
        ' m2b(2).
        For n = 0 To 8
            If blnCheck(n) = 1 Then ' defこちらのサイズがあるか無いかチェック
                Select Case n
                    Case 0                  ' "50φ"  
                        lngDuctLengthW = DuctLINE_Weight(0) * gsngDuctRatioNew / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(0) = lngDuctLengthW
                        ''---
                        lngDuctLengthW = DuctLINE_Weight(n) / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(n) = lngDuctLengthW

                    Case 1                  ' "75φ"
                        lngDuctLengthW = DuctLINE_Weight(1) * gsngDuctRatioNew / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(1) = lngDuctLengthW
                        ''---
                        lngDuctLengthW = DuctLINE_Weight(n) / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(n) = lngDuctLengthW

                    Case 2
                        lngDuctLengthW = DuctLINE_Weight(2) * gsngDuctRatioNew / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(2) = lngDuctLengthW
                        ''---
                        lngDuctLengthW = DuctLINE_Weight(n) / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(n) = lngDuctLengthW
                    Case 3
                        lngDuctLengthW = DuctLINE_Weight(3) * gsngDuctRatioNew / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(3) = lngDuctLengthW
                        ''---
                        lngDuctLengthW = DuctLINE_Weight(n) / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(n) = lngDuctLengthW
                    Case 4
                        lngDuctLengthW = DuctLINE_Weight(4) * gsngDuctRatioNew / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(4) = lngDuctLengthW
                        ''---
                        lngDuctLengthW = DuctLINE_Weight(n) / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(n) = lngDuctLengthW
                    Case 5
                        lngDuctLengthW = DuctLINE_Weight(5) * gsngDuctRatioNew / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(5) = lngDuctLengthW
                        ''---
                        lngDuctLengthW = DuctLINE_Weight(n) / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(n) = lngDuctLengthW
                    Case 6
                        lngDuctLengthW = DuctLINE_Weight(6) * gsngDuctRatioNew / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(6) = lngDuctLengthW
                        ''---
                        lngDuctLengthW = DuctLINE_Weight(n) / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(n) = lngDuctLengthW
                    Case 7
                        lngDuctLengthW = DuctLINE_Weight(7) * gsngDuctRatioNew / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(7) = lngDuctLengthW
                        ''---
                        lngDuctLengthW = DuctLINE_Weight(n) / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(n) = lngDuctLengthW
                    ' Slot 8, the A0/A1 group. The scaled pass reads weight 7, while the pass that
                    ' sets the final value reads DuctLINE_Weight(8).
                    Case 8

                        lngDuctLengthW = DuctLINE_Weight(7) * gsngDuctRatioNew / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(8) = lngDuctLengthW
                        ''---
                        lngDuctLengthW = DuctLINE_Weight(n) / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(n) = lngDuctLengthW

                    Case Else
                        lngDuctLengthW = DuctLINE_Weight(7) * gsngDuctRatioNew / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(9) = lngDuctLengthW
                        ''---
                        lngDuctLengthW = DuctLINE_Weight(n) / L_W.Ratio
                        If lngDuctLengthW > m2b(lngDuctLengthH) Then
                            lngDuctLengthW = lngDuctLengthW + m2b(lngDuctLengthH / 3)
                        Else
                            lngDuctLengthW = m2b(lngDuctLengthH)
                        End If
                        intDuctLength(n) = lngDuctLengthW
                End Select
            End If
        Next n

        ' Total legend height is an m2b(5) header band, plus each row height (absent sizes add 0),
        ' plus an m2b(3) bottom margin. Example: rows h0 and h2 give m2b(5)+h0+h2+m2b(3).
        lngSumDuctLENGTH = m2b(5)
        For n = 0 To 8
            lngSumDuctLENGTH = lngSumDuctLENGTH + intDuctLength(n)
        Next n
        lngSumDuctLENGTH = lngSumDuctLENGTH + m2b(3)
        lngDuctLengthY = lngSumDuctLENGTH
        ' Removes the previous legend, walking backwards so that removing item n does not shift
        ' the indices still to be visited. This runs before the intCnt check, so with no duct
        ' entries the old legend disappears and nothing replaces it.
        For n = mcolZukeis.Count To 1 Step -1    '----削除
            typZukei = mcolZukeis(n)
            If typZukei.lngGroopNo = 1000 Then
                ' データ型設定
                mcolZukeis.Remove(n)            ' コレクション削除
            End If
        Next

        If intCnt = 0 Then Exit Sub                                 ' ダクトセットバックがない場合
        j = 0
        ' j counts the flagged sizes. It feeds only the first, count-based frame height below.
        For n = 0 To 8
            If blnCheck(n) = 1 Then j = j + 1
        Next n

        ' lngView_X is passed to GetTextWidth and GetTextHeight and stored in lngValue7 of each
        ' text shape. Group 1000 tags every shape added from here on.
        lngView_X = 3
        intGroopNo = 1000
        '---------------------------------

        '-------------------Y
        lngX = 0
        lngY = 0
        lngX = lngBox_1
        lngY = lngBox_2
        Debug.Print(lngX & "," & lngY)

        '------------------------------
        '-----X
        lngXplus = m2b(20)
        lngDuctLengthH = 6
        ' Frame rectangle at the recovered or default corner, m2b(32) wide. The count-based height
        ' is replaced at once by lngSumDuctLENGTH, so the frame matches the summed row heights.
        typZukei = New Zukei()                      ' データ型設定
        typZukei.intType = 0
        typZukei.lngValue1 = lngX
        typZukei.lngValue2 = lngY
        typZukei.lngValue5 = m2b(32)
        typZukei.lngValue6 = m2b(5) + m2b(lngDuctLengthH * j) + m2b(1)
        typZukei.lngValue6 = lngSumDuctLENGTH
        typZukei.sngValue9 = 1
        typZukei.lngGroopNo = intGroopNo
        mcolZukeis.Add(typZukei)
        lngSum_stand = 0
        ' Draws one type-25 divider across the full frame width, m2b(5) below the top, where the
        ' first size row begins. k is still 0 on entry, so the k = 1 branch is the one taken.
        For n = 1 To 1
            k = k + 1
            typZukei = New Zukei()                      ' データ型設定
            typZukei.intType = 25
            typZukei.lngValue1 = lngX

            If k = 1 Then
                typZukei.lngValue2 = lngY + m2b(5)
            Else
                typZukei.lngValue2 = lngSum_stand + m2b(lngDuctLengthH)
            End If
            lngSum_stand = typZukei.lngValue2
            typZukei.lngValue3 = lngX + m2b(32)             ' 段組
            typZukei.lngValue4 = typZukei.lngValue2

            typZukei.lngValue7 = 1
            typZukei.sngValue9 = 1
            typZukei.lngGroopNo = intGroopNo
            mcolZukeis.Add(typZukei)
        Next

        '---------------------------
        k = 0
        lngZukei_YCount = 0
        ' Heading text. Half of its measured height becomes lngTextHeight, which is added to each
        ' sample line's Y.
        strLabel = "　　 ダクト径" & vbCrLf
        typZukei = New Zukei()                      ' データ型設定
        typZukei.intType = 26
        typZukei.lngValue1 = lngX + m2b(1)
        typZukei.lngValue2 = lngY + m2b(1)
        typZukei.lngValue5 = GetTextWidth(strLabel, lngView_X)
        typZukei.lngValue6 = GetTextHeight(strLabel, lngView_X)
        typZukei.lngValue7 = lngView_X
        lngTextHeight = typZukei.lngValue6 / 2
        typZukei.sngValue9 = 1
        typZukei.strStrings = strLabel
        typZukei.lngGroopNo = intGroopNo
        mcolZukeis.Add(typZukei)
        typZukei = Nothing

        strSelectDuct_Size = ""
        ' Running top of the current row, starting just under the divider. Each row's text and
        ' sample line are centred on this top plus half the row height, and then the top moves
        ' down by the row height. Example: with slots 0 and 2 of heights h0 and h2, the centres
        ' fall at lngY+m2b(5)+h0/2 and lngY+m2b(5)+h0+h2/2.
        lngSize_X_Start = lngY + m2b(5)
        ' Rows follow slot order, so sizes always list from 50 up to 300, with the A0/A1 other row
        ' last.
        For n = 0 To 8

            If blnCheck(n) = 1 Then
                Select Case n
                    Case 0
                        strSelectDuct_Size = "φ50"       ' ダクト径
                        strDuct_Size = "D0"             ' ダクト径
                        intDuctKind = 50
                    Case 1
                        strSelectDuct_Size = "φ75"       ' ダクト径
                        strDuct_Size = "D0"             ' ダクト径
                        intDuctKind = 75
                    Case 2
                        strSelectDuct_Size = "φ100"       ' ダクト径
                        strDuct_Size = "D0"             ' ダクト径 
                        intDuctKind = 100
                    Case 3
                        strSelectDuct_Size = "φ125"       ' ダクト径
                        strDuct_Size = "D0"             ' ダクト径
                        intDuctKind = 125
                    Case 4
                        strSelectDuct_Size = "φ150"       ' ダクト径
                        strDuct_Size = "D0"             ' ダクト径
                        intDuctKind = 150
                    Case 5
                        strSelectDuct_Size = "φ200"       ' ダクト径
                        strDuct_Size = "D0"             ' ダクト径
                        intDuctKind = 200
                    Case 6
                        strSelectDuct_Size = "φ250"       ' ダクト径
                        strDuct_Size = "D0"             ' ダクト径
                        intDuctKind = 250
                    Case 7
                        strSelectDuct_Size = "φ300"       ' ダクト径
                        strDuct_Size = "D0"             ' ダクト径
                        intDuctKind = 300
                    ' The other row reuses kind 300, so its sample line fields and style match the
                    ' 300 row while its text reads その他.
                    Case 8
                        strSelectDuct_Size = "その他"       ' ダクト径
                        strDuct_Size = "D0"             ' ダクト径
                        intDuctKind = 300
                End Select
                k = k + 1
                strLabel = strSelectDuct_Size & vbCrLf                    ' ダクト径
                typZukei = New Zukei()                      ' データ型設定
                typZukei.intType = 26
                typZukei.lngValue1 = lngX + m2b(1) + lngXplus
                typZukei.lngValue2 = lngY + m2b(1 + lngDuctLengthH * k) - lngZukei_YCount
                typZukei.lngValue5 = GetTextWidth(strLabel, lngView_X)
                typZukei.lngValue6 = GetTextHeight(strLabel, lngView_X)
                typZukei.lngValue7 = lngView_X
                ' Replaces the k-based Y and the measured height set above. The text sits at the
                ' row centre and its height field holds the row height. The division yields a
                ' Double, which is rounded when it is assigned back.
                typZukei.lngValue2 = lngSize_X_Start + (intDuctLength(n) / 2)
                typZukei.lngValue6 = intDuctLength(n)                   ' Zukeiのサイズ
                typZukei.sngValue9 = 1
                typZukei.strStrings = strLabel
                typZukei.lngGroopNo = intGroopNo
                mcolZukeis.Add(typZukei)

                typZukei = Nothing

                ' Sample duct line (type 43) running from lngX+m2b(4) to lngX+m2b(17), with
                ' lngValue3 at m2b(9). Every Y field ends up at the row centre plus lngTextHeight,
                ' so the line sits level with the middle of its text.
                typZukei = New Zukei()                      ' データ型設定
                typZukei.intType = 43
                typZukei.lngValue1 = lngX + m2b(4)
                typZukei.lngValue2 = lngY + m2b(1 + lngDuctLengthH * k) + lngTextHeight - lngZukei_YCount
                typZukei.lngValue5 = lngX + m2b(17)
                typZukei.lngValue6 = typZukei.lngValue2
                '-------------
                typZukei.lngValue3 = lngX + m2b(9)                      ' X Position 開始

                typZukei.lngValue4 = typZukei.lngValue6

                typZukei.lngValue2 = lngSize_X_Start + (intDuctLength(n) / 2) + lngTextHeight
                typZukei.lngValue6 = typZukei.lngValue2
                typZukei.lngValue4 = typZukei.lngValue6
                '---------------
                lngSize_X_Start = lngSize_X_Start + (intDuctLength(n))

                ' Template in the same comma layout that is read from the duct plan above. Fields
                ' 2, 3, 4 and 7 are overwritten with the kind, the kind with φ, Duct plus the
                ' kind, and the D0 code; all other fields stay as in the template.
                strLabel = "1,R,50,50φ,Duct50,5,36,D0"
                n_G = SplitStringByDelimiter(strLabel, strLabels, ",")
                strLabels(2) = intDuctKind
                strLabels(3) = intDuctKind & "φ"              ' 表示名 ダクト径
                ''------------
                strLabels(4) = "Duct" & intDuctKind
                strLabels(7) = strDuct_Size
                '---------------
                typZukei.strStrings = ""
                ' Rejoins the fields with commas, putting none after the last one, so the result
                ' keeps the template's field count.
                For i = 0 To n_G - 1                ' コンマの数分繰り返し
                    typZukei.strStrings = typZukei.strStrings & strLabels(i)
                    If i <> n_G - 1 Then
                        typZukei.strStrings = typZukei.strStrings & ","
                    End If
                Next i

                ' Chooses lngValue7 from the kind. Kinds 50 and 100 to 300 run from 4 to 10, while
                ' 75 maps to 22.
                Select Case intDuctKind
                    Case 50
                        typZukei.lngValue7 = 4
                    Case 100
                        typZukei.lngValue7 = 5
                    Case 125
                        typZukei.lngValue7 = 6
                    Case 150
                        typZukei.lngValue7 = 7
                    Case 200
                        typZukei.lngValue7 = 8
                    Case 250
                        typZukei.lngValue7 = 9
                    Case 300
                        typZukei.lngValue7 = 10
                    Case 350
                        typZukei.lngValue7 = 11
                    Case 999
                        typZukei.lngValue7 = 12
                    Case 75
                        typZukei.lngValue7 = 22
                End Select
                ' Tagged with group 1000 like the rest of the legend, so the next call removes
                ' this line along with the text.
                typZukei.lngGroopNo = intGroopNo
                mcolZukeis.Add(typZukei)         '矩形データをコレクション追加
                typZukei = Nothing
                '----------------------------
            End If
        Next n
        '-------------
    End Sub

End Module
