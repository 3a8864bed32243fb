' Rebuilds a duct-size legend in mcolZukeis from the ducts found in mcolZukeisDuctPlan. It first
' takes the corner of an existing group-1000 frame, or a fixed default if none is found. It then
' flags which of nine size slots occur among the type-43 duct records and works out a row height
' for each flagged slot from DuctLINE_Weight and gsngDuctRatioNew. Next it deletes every
' group-1000 shape. If any type-43 duct was seen, it redraws the legend: a frame, a line under a
' caption, and one text label plus one sample type-43 duct per flagged size, stacked top to
' bottom. The new frame is itself a type-0 group-1000 shape, so the next call finds it and redraws
' the legend in the same place.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Partial Module basZumen

    ''' <summary>
    ''' intType only selects the default vertical position used when no earlier frame exists. The
    ''' work goes through the module collections mcolZukeis and mcolZukeisDuctPlan and the globals
    ''' DuctLINE_Weight, gsngDuctRatioNew and L_W.Ratio. Calling this again replaces the previous
    ''' legend instead of adding a second one.
    ''' </summary>
    Public Sub DrawLabelDuct_Size(ByVal intZumenID As Short, ByVal intType As Short, ByRef colZukeis As Collection)
        Dim i_cell As Short
        Dim objData As Zukei
        Dim lngFontSize As Integer
        Dim lngX As Integer
        Dim lngY As Integer
        Dim lngGroopNo As Integer
        Dim lngLetterheight As Integer
        Dim k As Short
        Dim intSTRs_n As Short
        Dim strMinushuDef As String = "D0-50"
        Dim strMinushu As String = ""
        Dim lngDX0 As Integer
        Dim strA3ShuryoKigo As String
        ' One flag per size slot: slots 0 to 7 stand for 50φ through 300φ in ascending order, and
        ' slot 8 for ducts whose field 7 is A0 or A1. A value of 1 means that slot gets a legend
        ' row.
        Dim intDaiDedasi() As Short
        ' Holds the row height of each flagged slot, in the same slot order as intDaiDedasi.
        ' Unflagged slots stay 0, so they add nothing to the frame height sum and get no row.
        ' Because the array is Short, every height must fit in the Short range.
        Dim strA3Dai() As Short
        Dim strDesc() As String = {}
        Dim lngDepth As Integer
        Dim intTukurikatanKaisiX As Integer = 0
        Dim intTukurikatanKaisiY As Integer = 0
        Dim strKigouW As String
        Dim lngMaxDuctSize As Integer
        Dim lngDuctLine_x1 As Integer
        Dim lngDuctLine_y1 As Integer
        Dim lngRowH As Integer
        Dim int_MaxBoxW As Integer = 0
        Dim int_MaxBoxH As Integer = 0
        Dim intDY5_size As Integer
        Dim intDaiCount As Short
        Dim intDaiNo As Short
        Dim lngGr As Short = 0
        Dim intDescIdx As Short = 0

        Dim strKigou0 As String
        Dim lngLabel_YY As Integer

        '社名枠の始点と終点を取り込む
        For Each objData In mcolZukeis
            ' The frame is the group-1000 shape with intType 0. Its lngValue1/2 give the top-left
            ' corner and lngValue5/6 its width and height. If several such shapes exist, the last
            ' one in the collection wins.
            If objData.lngGroopNo = 1000 Then

                If objData.intType = 0 Then
                    intTukurikatanKaisiX = objData.lngValue1
                    intTukurikatanKaisiY = objData.lngValue2
                    int_MaxBoxW = objData.lngValue5
                    int_MaxBoxH = objData.lngValue6
                    Debug.Print("lngBox_1=" & intTukurikatanKaisiX & "," & intTukurikatanKaisiY)
                End If
            End If
        Next
        Debug.Print("lngBox_1=" & intTukurikatanKaisiX & "," & intTukurikatanKaisiY)
        ' Both coordinates being zero is taken to mean no earlier frame was found. The default
        ' corner then starts from m2b(218) when intType is 1 and from m2b(203) otherwise, and is
        ' lifted by m2b(8).
        If intTukurikatanKaisiX = 0 And intTukurikatanKaisiY = 0 Then

            intTukurikatanKaisiX = m2b(355) + m2b(18)
            If intType = 1 Then
                intTukurikatanKaisiY = m2b(218)
            Else
                intTukurikatanKaisiY = m2b(203)
            End If
            intTukurikatanKaisiY = intTukurikatanKaisiY - m2b(8)
        End If

        ' ReDim already zeroes the array. Slots 0 to 8 are cleared again explicitly, and slot 9 is
        ' never flagged by the scan below.
        ReDim intDaiDedasi(9)
        strA3ShuryoKigo = ""
        intDaiCount = 0

        For i_cell = 0 To 8
            intDaiDedasi(i_cell) = 0
        Next

        For Each objData In mcolZukeisDuctPlan

            If objData.intType = 43 Then
                ' A duct record's strStrings is comma separated, with the size symbol in field 3
                ' and a kind code in field 7. Each record must therefore split into at least eight
                ' fields. The sample ducts built at the end are written in this same layout.
                k = basCommon.SplitStringByDelimiter(objData.strStrings, strDesc, ",")

                strA3ShuryoKigo = strDesc(3)
                ' A0 or A1 in field 7 sends the duct to the "その他" slot whatever its size symbol,
                ' so such a duct never flags one of the numbered sizes.
                If strDesc(7) = "A0" Or strDesc(7) = "A1" Then
                    intDaiDedasi(8) = 1
                Else

                    ' Only these eight exact symbols, with φ after the number, are recognised. Any
                    ' other symbol flags no slot, but the duct is still counted below.
                    Select Case strA3ShuryoKigo

                        Case "50φ"
                            intDaiDedasi(0) = 1
                        Case "75φ"
                            intDaiDedasi(1) = 1

                        Case "100φ"
                            intDaiDedasi(2) = 1

                        Case "125φ"
                            intDaiDedasi(3) = 1
                        Case "150φ"
                            intDaiDedasi(4) = 1
                        Case "200φ"
                            intDaiDedasi(5) = 1
                        Case "250φ"
                            intDaiDedasi(6) = 1
                        Case "300φ"
                            intDaiDedasi(7) = 1
                        Case Else

                    End Select
                End If
                ' Every type-43 record is counted, flagged or not, so the count can be non-zero
                ' while no slot is flagged. In that case the frame and caption are drawn with no
                ' rows.
                intDaiCount = intDaiCount + 1
            End If
        Next
        intDY5_size = 0
        ReDim strA3Dai(9)
        intDaiNo = 0

        lngMaxDuctSize = 0
        lngDuctLine_x1 = 0
        lngDuctLine_y1 = 0
        ' Minimum row height in m2b units. A row that exceeds it also gets an extra m2b(lngRowH /
        ' 3), which is m2b(2), of spacing.
        lngRowH = 6

        For i_cell = 0 To 8

            If intDaiDedasi(i_cell) = 1 Then
                Select Case i_cell
                    Case 0
                        ' The first estimate scales the slot's line weight by gsngDuctRatioNew /
                        ' L_W.Ratio. When gsngDuctRatioNew is positive the block below replaces
                        ' it, so this estimate is kept only when the ratio is zero or negative.
                        lngMaxDuctSize = DuctLINE_Weight(0) * gsngDuctRatioNew / L_W.Ratio
                        If lngMaxDuctSize > m2b(lngRowH) Then
                            lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                        Else
                            lngMaxDuctSize = m2b(lngRowH)
                        End If
                        strA3Dai(0) = lngMaxDuctSize
                        ' This calculation divides the line weight by the ratio, halves and floors
                        ' it, then doubles it, so the height is always even. The 20 threshold
                        ' applies to the raw weight: at 20 or more, the half-width is shrunk to 80
                        ' percent before flooring.
                        If gsngDuctRatioNew > 0 Then
                            lngDuctLine_x1 = DuctLINE_Weight(i_cell)

                            ' For example, weight 10 with ratio 2 gives Floor(10 / 2 / 2) = 2 and
                            ' a height of 4. Weight 40 with ratio 2 gives Floor(40 / 2 / 2 * 0.8)
                            ' = 8 and a height of 16. Each result is then checked against m2b(6).
                            lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2)

                            If lngDuctLine_x1 >= 20 Then
                                lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2 * 0.8)
                            End If

                            lngMaxDuctSize = lngDuctLine_y1 * 2
                            ' Here a height exactly equal to m2b(6) also receives the extra
                            ' m2b(2), because this check uses >= while the first estimate uses a
                            ' strict >.
                            If lngMaxDuctSize >= m2b(lngRowH) Then
                                lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                            Else
                                lngMaxDuctSize = m2b(lngRowH)
                            End If

                            strA3Dai(i_cell) = lngMaxDuctSize
                        End If
                    ' Slots 1 to 7 repeat the slot-0 calculation, each with its own
                    ' DuctLINE_Weight entry, and store the result at their own index.
                    Case 1

                        lngMaxDuctSize = DuctLINE_Weight(1) * gsngDuctRatioNew / L_W.Ratio


                        If lngMaxDuctSize > m2b(lngRowH) Then
                            lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                        Else
                            lngMaxDuctSize = m2b(lngRowH)
                        End If

                        strA3Dai(1) = lngMaxDuctSize


                        If gsngDuctRatioNew > 0 Then
                            lngDuctLine_x1 = DuctLINE_Weight(i_cell)

                            lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2)

                            If lngDuctLine_x1 >= 20 Then
                                lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2 * 0.8)
                            End If


                            lngMaxDuctSize = lngDuctLine_y1 * 2

                            If lngMaxDuctSize >= m2b(lngRowH) Then
                                lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                            Else
                                lngMaxDuctSize = m2b(lngRowH)
                            End If

                            strA3Dai(i_cell) = lngMaxDuctSize
                        End If


                    Case 2


                        lngMaxDuctSize = DuctLINE_Weight(2) * gsngDuctRatioNew / L_W.Ratio


                        If lngMaxDuctSize > m2b(lngRowH) Then
                            lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                        Else
                            lngMaxDuctSize = m2b(lngRowH)
                        End If

                        strA3Dai(2) = lngMaxDuctSize

                        If gsngDuctRatioNew > 0 Then
                            lngDuctLine_x1 = DuctLINE_Weight(i_cell)

                            lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2)
                            If lngDuctLine_x1 >= 20 Then
                                lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2 * 0.8)
                            End If

                            lngMaxDuctSize = lngDuctLine_y1 * 2
                            If lngMaxDuctSize >= m2b(lngRowH) Then
                                lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                            Else
                                lngMaxDuctSize = m2b(lngRowH)
                            End If

                            strA3Dai(i_cell) = lngMaxDuctSize
                        End If
                    Case 3
                        lngMaxDuctSize = DuctLINE_Weight(3) * gsngDuctRatioNew / L_W.Ratio

                        If lngMaxDuctSize > m2b(lngRowH) Then
                            lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                        Else
                            lngMaxDuctSize = m2b(lngRowH)
                        End If

                        strA3Dai(3) = lngMaxDuctSize
                        If gsngDuctRatioNew > 0 Then
                            lngDuctLine_x1 = DuctLINE_Weight(i_cell)

                            lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2)
                            If lngDuctLine_x1 >= 20 Then
                                lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2 * 0.8)
                            End If

                            lngMaxDuctSize = lngDuctLine_y1 * 2
                            If lngMaxDuctSize >= m2b(lngRowH) Then
                                lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                            Else
                                lngMaxDuctSize = m2b(lngRowH)
                            End If

                            strA3Dai(i_cell) = lngMaxDuctSize
                        End If
                    Case 4
                        lngMaxDuctSize = DuctLINE_Weight(4) * gsngDuctRatioNew / L_W.Ratio
                        If lngMaxDuctSize > m2b(lngRowH) Then
                            lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                        Else
                            lngMaxDuctSize = m2b(lngRowH)
                        End If

                        strA3Dai(4) = lngMaxDuctSize
                        If gsngDuctRatioNew > 0 Then
                            lngDuctLine_x1 = DuctLINE_Weight(i_cell)

                            lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2)
                            If lngDuctLine_x1 >= 20 Then
                                lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2 * 0.8)
                            End If

                            lngMaxDuctSize = lngDuctLine_y1 * 2
                            If lngMaxDuctSize >= m2b(lngRowH) Then
                                lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                            Else
                                lngMaxDuctSize = m2b(lngRowH)
                            End If

                            strA3Dai(i_cell) = lngMaxDuctSize
                        End If
                    Case 5

                        lngMaxDuctSize = DuctLINE_Weight(5) * gsngDuctRatioNew / L_W.Ratio


                        If lngMaxDuctSize > m2b(lngRowH) Then
                            lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                        Else
                            lngMaxDuctSize = m2b(lngRowH)
                        End If

                        strA3Dai(5) = lngMaxDuctSize


                        If gsngDuctRatioNew > 0 Then
                            lngDuctLine_x1 = DuctLINE_Weight(i_cell)

                            lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2)
                            If lngDuctLine_x1 >= 20 Then
                                lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2 * 0.8)
                            End If

                            lngMaxDuctSize = lngDuctLine_y1 * 2
                            If lngMaxDuctSize >= m2b(lngRowH) Then
                                lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                            Else
                                lngMaxDuctSize = m2b(lngRowH)
                            End If

                            strA3Dai(i_cell) = lngMaxDuctSize
                        End If
                    Case 6

                        lngMaxDuctSize = DuctLINE_Weight(6) * gsngDuctRatioNew / L_W.Ratio

                        If lngMaxDuctSize > m2b(lngRowH) Then
                            lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                        Else
                            lngMaxDuctSize = m2b(lngRowH)
                        End If

                        strA3Dai(6) = lngMaxDuctSize

                        If gsngDuctRatioNew > 0 Then
                            lngDuctLine_x1 = DuctLINE_Weight(i_cell)

                            lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2)
                            If lngDuctLine_x1 >= 20 Then
                                lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2 * 0.8)
                            End If

                            lngMaxDuctSize = lngDuctLine_y1 * 2
                            If lngMaxDuctSize >= m2b(lngRowH) Then
                                lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                            Else
                                lngMaxDuctSize = m2b(lngRowH)
                            End If

                            strA3Dai(i_cell) = lngMaxDuctSize
                        End If
                    Case 7


                        lngMaxDuctSize = DuctLINE_Weight(7) * gsngDuctRatioNew / L_W.Ratio


                        If lngMaxDuctSize > m2b(lngRowH) Then
                            lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                        Else
                            lngMaxDuctSize = m2b(lngRowH)
                        End If

                        strA3Dai(7) = lngMaxDuctSize
                        If gsngDuctRatioNew > 0 Then
                            lngDuctLine_x1 = DuctLINE_Weight(i_cell)

                            lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2)
                            If lngDuctLine_x1 >= 20 Then
                                lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2 * 0.8)
                            End If

                            lngMaxDuctSize = lngDuctLine_y1 * 2
                            If lngMaxDuctSize >= m2b(lngRowH) Then
                                lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                            Else
                                lngMaxDuctSize = m2b(lngRowH)
                            End If

                            strA3Dai(i_cell) = lngMaxDuctSize
                        End If

                    Case 8

                        ' The "その他" slot takes its first estimate from DuctLINE_Weight(7), the
                        ' 300φ weight. The positive-ratio calculation below reads
                        ' DuctLINE_Weight(8) instead.
                        lngMaxDuctSize = DuctLINE_Weight(7) * gsngDuctRatioNew / L_W.Ratio


                        If lngMaxDuctSize > m2b(lngRowH) Then
                            lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                        Else
                            lngMaxDuctSize = m2b(lngRowH)
                        End If

                        strA3Dai(8) = lngMaxDuctSize


                        If gsngDuctRatioNew > 0 Then
                            lngDuctLine_x1 = DuctLINE_Weight(i_cell)

                            lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2)
                            If lngDuctLine_x1 >= 20 Then
                                lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2 * 0.8)
                            End If

                            lngMaxDuctSize = lngDuctLine_y1 * 2

                            If lngMaxDuctSize >= m2b(lngRowH) Then
                                lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                            Else
                                lngMaxDuctSize = m2b(lngRowH)
                            End If

                            strA3Dai(i_cell) = lngMaxDuctSize
                        End If

                    Case Else
                        lngMaxDuctSize = DuctLINE_Weight(7) * gsngDuctRatioNew / L_W.Ratio


                        If lngMaxDuctSize > m2b(lngRowH) Then
                            lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                        Else
                            lngMaxDuctSize = m2b(lngRowH)
                        End If

                        strA3Dai(9) = lngMaxDuctSize


                        If gsngDuctRatioNew > 0 Then
                            lngDuctLine_x1 = DuctLINE_Weight(i_cell)

                            lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2)
                            If lngDuctLine_x1 >= 20 Then
                                lngDuctLine_y1 = Math.Floor(lngDuctLine_x1 / gsngDuctRatioNew / 2 * 0.8)
                            End If

                            lngMaxDuctSize = lngDuctLine_y1 * 2
                            If lngMaxDuctSize >= m2b(lngRowH) Then
                                lngMaxDuctSize = lngMaxDuctSize + m2b(lngRowH / 3)
                            Else
                                lngMaxDuctSize = m2b(lngRowH)
                            End If

                            strA3Dai(i_cell) = lngMaxDuctSize
                        End If

                End Select
            End If
        Next


        ' Frame height is m2b(5) for the caption band, plus each row height, plus m2b(3) as a
        ' bottom margin. For example, rows of 40 and 60 give m2b(5) + 100 + m2b(3).
        intDY5_size = m2b(5)
        For i_cell = 0 To 8

            intDY5_size = intDY5_size + strA3Dai(i_cell)

        Next

        intDY5_size = intDY5_size + m2b(3)
        int_MaxBoxH = intDY5_size


        ' Walks the 1-based Collection backwards, so removing an item does not shift the items
        ' still to be visited. The frame read at the start is removed too; its corner is already
        ' kept in intTukurikatanKaisiX/Y.
        For i_cell = mcolZukeis.Count To 1 Step -1
            objData = mcolZukeis.Item(i_cell)

            If objData.lngGroopNo = 1000 Then
                mcolZukeis.Remove(i_cell)
            End If
        Next
        ' Removal has already happened, so when there are no type-43 ducts the old legend
        ' disappears and nothing replaces it.
        If intDaiCount = 0 Then
            Exit Sub
        End If

        Dim int_ZumenSyurui As Short
        int_ZumenSyurui = 0
        ' Counts the flagged slots, which is the number of legend rows.
        For i_cell = 0 To 8
            If intDaiDedasi(i_cell) = 1 Then
                int_ZumenSyurui = int_ZumenSyurui + 1
            End If
        Next

        lngFontSize = 3 'フォントサイズ
        lngGroopNo = 1000
        lngX = 0
        lngY = 0
        lngX = intTukurikatanKaisiX
        lngY = intTukurikatanKaisiY
        Debug.Print(lngX & "," & lngY)
        lngDX0 = m2b(20)
        lngRowH = 6

        objData = New Zukei
        objData.intType = 0
        objData.lngValue1 = lngX
        objData.lngValue2 = lngY
        objData.lngValue5 = m2b(32)
        objData.lngValue6 = m2b(5) + m2b(lngRowH * int_ZumenSyurui) + m2b(1)
        ' The frame height is taken from intDY5_size, so it follows the summed row heights. This
        ' type-0 group-1000 shape is the one read at the top of the next call.
        objData.lngValue6 = intDY5_size
        objData.sngValue9 = 1
        objData.lngGroopNo = lngGroopNo
        mcolZukeis.Add(objData)

        Dim lngBox_YY As Integer
        lngBox_YY = 0

        ' The loop body runs once with intSTRs_n = 1, so the first branch applies. It adds a
        ' type-25 shape from lngX to lngX + m2b(32) whose two corners share the y value lngY +
        ' m2b(5), the top of the row area.
        For i_cell = 1 To 1
            intSTRs_n = intSTRs_n + 1

            objData = New Zukei
            objData.intType = 25 '四角形
            objData.lngValue1 = lngX
            If intSTRs_n = 1 Then
                objData.lngValue2 = lngY + m2b(5)
            Else
                objData.lngValue2 = lngBox_YY + m2b(lngRowH)
            End If
            lngBox_YY = objData.lngValue2
            objData.lngValue3 = lngX + m2b(32)
            objData.lngValue4 = objData.lngValue2
            objData.lngValue7 = 1
            objData.sngValue9 = 1
            objData.lngGroopNo = lngGroopNo
            mcolZukeis.Add(objData)
        Next

        ' Reset so the row loop below numbers its rows from 1.
        intSTRs_n = 0

        lngDepth = 0

        ' The caption text goes in the caption band at m2b(1) inside the frame's corner. Its
        ' measured width and height come from GetTextWidth and GetTextHeight for font size 3.
        strKigouW = "　　 " + "ダクト径" & vbCrLf
        objData = New Zukei
        objData.intType = 26
        objData.lngValue1 = lngX + m2b(1)
        objData.lngValue2 = lngY + m2b(1)
        objData.lngValue5 = GetTextWidth(strKigouW, lngFontSize)
        objData.lngValue6 = GetTextHeight(strKigouW, lngFontSize)
        objData.lngValue7 = lngFontSize
        ' Half the caption's text height. Each sample duct below is placed this far below its row
        ' centre.
        lngLetterheight = objData.lngValue6 / 2
        objData.sngValue9 = 1
        objData.strStrings = strKigouW
        objData.lngGroopNo = lngGroopNo
        mcolZukeis.Add(objData)
        objData = Nothing


        strKigou0 = ""
        ' Running top of the current row, starting at the line under the caption. Each row moves
        ' it down by that row's own height.
        lngLabel_YY = lngY + m2b(5)
        For i_cell = 0 To 8
            If intDaiDedasi(i_cell) = 1 Then
                Select Case i_cell
                    Case 0
                        strKigou0 = "φ50"
                        strMinushu = "D0"
                        lngGr = 50
                    Case 1
                        strKigou0 = "φ75"
                        strMinushu = "D0"
                        lngGr = 75
                    Case 2
                        strKigou0 = "φ100"
                        strMinushu = "D0"
                        lngGr = 100
                    Case 3
                        strKigou0 = "φ125"
                        strMinushu = "D0"
                        lngGr = 125
                    Case 4
                        strKigou0 = "φ150"
                        strMinushu = "D0"
                        lngGr = 150
                    Case 5
                        strKigou0 = "φ200"
                        strMinushu = "D0"
                        lngGr = 200
                    Case 6
                        strKigou0 = "φ250"
                        strMinushu = "D0"
                        lngGr = 250
                    Case 7
                        strKigou0 = "φ300"
                        strMinushu = "D0"
                        lngGr = 300
                    ' The "その他" row reuses size 300 for its sample duct string and for its
                    ' lngValue7 code.
                    Case 8
                        strKigou0 = "その他"
                        strMinushu = "D0"
                        lngGr = 300
                End Select

                intSTRs_n = intSTRs_n + 1

                strKigouW = strKigou0 & vbCrLf
                objData = New Zukei
                objData.intType = 26
                ' Labels start m2b(21) right of the frame edge, clear of the sample duct, which
                ' ends at lngX + m2b(17).
                objData.lngValue1 = lngX + m2b(1) + lngDX0
                objData.lngValue2 = lngY + m2b(1 + lngRowH * intSTRs_n) - lngDepth

                objData.lngValue5 = GetTextWidth(strKigouW, lngFontSize)
                objData.lngValue6 = GetTextHeight(strKigouW, lngFontSize)
                objData.lngValue7 = lngFontSize

                If intSTRs_n = 1 Then
                    If m2b(5) < (strA3Dai(i_cell) / 2) Then
                    End If
                End If

                ' The y from the fixed row pitch above is replaced here. The label is centred in
                ' its row and its height set to the row height. For example, with rows of 40 and
                ' 60 starting at Y0, labels land at Y0 + 20 and Y0 + 40 + 30.
                objData.lngValue2 = lngLabel_YY + (strA3Dai(i_cell) / 2)
                objData.lngValue6 = strA3Dai(i_cell)

                objData.sngValue9 = 1
                objData.strStrings = strKigouW
                objData.lngGroopNo = lngGroopNo
                mcolZukeis.Add(objData)
                objData = Nothing

                '**************************************************************************
                '*   番号  文字列
                '*   部品名
                '*   符号（文字コードのメーカー部分）
                '*
                '*   文字コード（番号、・・・・、より２桁向こう、空欄：メーカー内部の区切り）
                '* 　小手高さ
                '*   短軸フランジ径
                '* 　長軸フランジ径
                '*   短軸ボルト穴径
                '*   接続寸法
                '*   本体寸法縦
                '*   本体寸法横
                '*   小手縦
                '*   小手長横
                '**************************************************************************
                objData = New Zukei
                ' The sample uses the same record type as the ducts scanned in mcolZukeisDuctPlan,
                ' so it carries the same string layout.
                objData.intType = 43

                ' Horizontal span of the sample: from lngX + m2b(4) to lngX + m2b(17), with
                ' lngValue3 at lngX + m2b(9). The y values set here are replaced just below.
                objData.lngValue1 = lngX + m2b(4)
                objData.lngValue2 = lngY + m2b(1 + lngRowH * intSTRs_n) + lngLetterheight - lngDepth
                objData.lngValue5 = lngX + m2b(17)
                objData.lngValue6 = objData.lngValue2
                objData.lngValue3 = lngX + m2b(9)
                objData.lngValue4 = objData.lngValue6

                ' All three y values become the row centre plus lngLetterheight, so the sample is
                ' drawn level within its row.
                objData.lngValue2 = lngLabel_YY + (strA3Dai(i_cell) / 2) + lngLetterheight
                objData.lngValue6 = objData.lngValue2
                objData.lngValue4 = objData.lngValue6
                ' Advanced only after this row's centre has been used, so the next row starts
                ' where this one ends.
                lngLabel_YY = lngLabel_YY + strA3Dai(i_cell)

                ' Eight-field template in the duct string layout. Fields 2, 3, 4 and 7 are
                ' overwritten below; fields 0, 1, 5 and 6 keep the template values.
                strKigouW = "1,R,50,50φ,Duct50,5,36,D0"
                k = basCommon.SplitStringByDelimiter(strKigouW, strDesc, ",")

                ' For lngGr 125, fields 2 to 4 become "125", "125φ" and "Duct125", giving
                ' "1,R,125,125φ,Duct125,5,36,D0". Field 3 thus matches the symbols recognised in
                ' the scan above.
                strDesc(2) = lngGr
                strDesc(3) = lngGr & "φ"
                strDesc(4) = "Duct" & lngGr

                strDesc(7) = strMinushu
                objData.strStrings = ""
                ' Rejoins the k fields with a comma between each pair and none after the last.
                For intDescIdx = 0 To k - 1

                    objData.strStrings = objData.strStrings & strDesc(intDescIdx)

                    If intDescIdx = (k - 1) Then
                        Continue For
                    End If
                    objData.strStrings = objData.strStrings & ","
                Next
                ' The lngValue7 code is picked by size: 50 gives 4, 100 to 300 give 5 to 10 in
                ' ascending order, and 75 gives 22. The "その他" row, sized 300, also gets 10.
                Select Case lngGr
                    Case 50
                        objData.lngValue7 = 4

                    Case 100
                        objData.lngValue7 = 5

                    Case 125
                        objData.lngValue7 = 6

                    Case 150
                        objData.lngValue7 = 7

                    Case 200
                        objData.lngValue7 = 8

                    Case 250
                        objData.lngValue7 = 9

                    Case 300
                        objData.lngValue7 = 10

                    Case 350
                        objData.lngValue7 = 11

                    Case 999
                        objData.lngValue7 = 12

                    Case 75
                        objData.lngValue7 = 22


                End Select

                objData.lngGroopNo = lngGroopNo
                mcolZukeis.Add(objData)
                objData = Nothing
            End If
        Next


    End Sub
End Module
