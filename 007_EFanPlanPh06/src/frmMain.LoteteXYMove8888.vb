' Moves the shapes selected on the current drawing by an offset, and keeps the point grid
' flexPoint and linked shapes in step. Move_8888 may first snap the offset onto the BaseLine
' point. It then takes the first selected shape of type 0 or 44 as the anchor and rejects the move
' if the anchor's box would leave the bitmap. Otherwise it shifts the anchor and the shapes in
' group 8888, writes their points into flexPoint rows, follows "R" references and queues the "t"
' ones. Finally it drags the matching ends of type 43 shapes to the queued points, while LoteteXY
' separately rotates one point about a centre.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports C1.Win.C1FlexGrid
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Åñè]ÇµÇ»Ç»Ç¢ (ì‡ïî)
    Private Sub LoteteXY(ByVal intRotate As Short, ByVal lngHonX As Integer, ByVal lngHonY As Integer, ByVal lngX As Integer, ByVal lngY As Integer, ByRef lngRetX As Integer, ByRef lngRetY As Integer)
        ' Rotates (lngX, lngY) by intRotate degrees about the centre (lngHonX, lngHonY) and
        ' returns the CInt-rounded result through lngRetX and lngRetY; the arrays have room for
        ' three points but the loop only ever handles index 0.
        Dim i As Short
        Dim p(2) As basZumen.POINTAPI
        Dim r(2), t(2) As Double

        '         20170210  LoteteXYÇÃàìÇ™å¸Ç≠èÍçáÇÕê“ïWìIì_Ç≈ê∂ê¨ÇµÇƒå¸Ç´ÇåªÇÈ

        'å¥ì_Ç©ÇÁÇÃãóó£
        p(0).X = lngX - lngHonX
        ' Y is taken as centre minus point, so a positive angle turns counter-clockwise as seen
        ' with screen Y growing downward; the subtraction from lngHonY below flips it back.
        p(0).Y = lngHonY - lngY

        For i = 0 To 0

            'åÃém
            r(i) = System.Math.Sqrt((System.Math.Pow(p(i).X, 2) + System.Math.Pow(p(i).Y, 2)))
            ' Polar radius and angle of the offset; basZumen.Atn2 takes Y first and X second.
            t(i) = basZumen.Atn2(basCommon.CDblSafty(p(i).Y), basCommon.CDblSafty(p(i).X))

            'â~çsà⁄ìÆ
            p(i).X = CInt(lngHonX + r(i) * System.Math.Cos(t(i) + intRotate * 3.141592 / 180))
            p(i).Y = CInt(lngHonY - r(i) * System.Math.Sin(t(i) + intRotate * 3.141592 / 180))

        Next i

        lngRetX = p(0).X
        lngRetY = p(0).Y


    End Sub
    ''' <summary>
    ''' lngX and lngY are ByVal, so the snapping below changes only the local offset; the move is
    ''' abandoned with just a repaint if the anchor's box would leave the bitmap.
    ''' </summary>
    Public Sub Move_8888(ByVal lngX As Integer, ByVal lngY As Integer)

        '20170210 à⁄ìÆlngX,lngYñàÇ…precÅiÇÙÇ©Ç÷ÇµÇƒÇ¢ÇÈÅj

        Dim strValue() As String
        Dim i As Short
        Dim wRet() As Short, wRetY() As Short
        Dim wRetV() As Short, wRetW() As Short
        Dim wdx1 As Short
        Dim wdy1 As Short
        Dim wdx2 As Short
        Dim wdy2 As Short
        Dim wZkeiID As Short
        Dim intMoveDanki As Short

        Dim wLead As AxTalsaZa.AxLEAD
        Dim intRow As Short
        Dim intCol As Short
        Dim wZukei As Zukei = Nothing

        Dim wZukeiRC As Zukei = Nothing

        Dim wCnt As Short
        Dim RetPoint() As Short
        Dim RetPoint2() As Short
        Dim intResult As Short
        Dim intBuzaiID As Short
        Dim intRowNo As Short
        Dim wRefNo As Short, wRefSub As Short
        Dim wPrevX As Short, wPrevY As Short
        Dim wBuzaiNo As Short, wBuzaiSub As Short
        Dim wOldX As Short, wOldY As Short
        Dim wNewX As Short, wNewY As Short
        ' leadMain is indexed by one less than L_W.ZumenID.
        intMoveDanki = L_W.ZumenID - 1
        wLead = leadMain(intMoveDanki)

        ReDim strValue(-1)

        '*********************************************************
        '20170316 Zukeiê‚Ç™ë˛Ç³ÇÍÇƒÇ¢ÇÈê‚ÇÃíÜìÆÇ‡à⁄ìÆÇ≥ÇπÇÈ
        '********************************************************

        ReDim wRet(10), wRetY(10), wRetV(10), wRetW(10), RetPoint(10), RetPoint2(10)

        wCnt = 0
        ' Eleven slots start at zero; the queue grows with ReDim Preserve when more "t" reference
        ' moves are recorded.
        For i = 0 To 10
            wRet(i) = 0
            wRetY(i) = 0
            wRetV(i) = 0
            wRetW(i) = 0
            RetPoint(i) = 0
            RetPoint2(i) = 0
        Next

        ' Snapping applies only when BaseLine.SW is 1 and BaseLine belongs to the current drawing.
        ' If the first selected D, V or v shape is the BaseLine part itself, its position becomes
        ' the base; otherwise each axis landing within 10 after scaling by L_W.Ratio is snapped
        ' onto the base. Example: lngValue1 = 200, lngX = 15, Base_X = 218, Ratio = 1 gives |215 -
        ' 218| = 3 < 10, so lngX becomes 18.
        If BaseLine.SW = 1 Then
            If BaseLine.ZumenID = L_W.ZumenID Then
                Dim strValue2() As String
                Dim intResult2 As Short
                ReDim strValue2(-1)
                For Each wZukei In mcolZukeis
                    If wZukei.blnSelect = True Then
                        intResult2 = SplitStringByDelimiter(wZukei.strStrings, strValue2, ",")

                        ' Fields 1 and 6 are read, so strStrings must split into at least seven
                        ' fields here.
                        Select Case strValue2(1)
                            Case "D", "V", "v"
                                If basCommon.CIntSafty(strValue2(6)) = [BaseLine].BuzaiID Then
                                    [BaseLine].Base_X = wZukei.lngValue1
                                    [BaseLine].Base_Y = wZukei.lngValue2
                                Else
                                    Dim idx1 As Short
                                    Dim idy1 As Short
                                    idx1 = wZukei.lngValue1 + lngX
                                    idy1 = wZukei.lngValue2 + lngY
                                    '20170112 ëSëÃÇÃç¿ïWÇÊÇËÇ‡äÓì_ÇÃç¿ïWÇ™Ç∏ÇÍÇÈÇ©ämîF
                                    If System.Math.Abs(idx1 - [BaseLine].Base_X) * L_W.Ratio < 10 Then
                                        lngX = [BaseLine].Base_X - wZukei.lngValue1
                                    End If
                                    If System.Math.Abs(idy1 - [BaseLine].Base_Y) * L_W.Ratio < 10 Then
                                        lngY = [BaseLine].Base_Y - wZukei.lngValue2
                                    End If


                                End If
                                ' Exit For sits inside the Case, so selected shapes with other
                                ' codes are passed over and the search goes on.
                                Exit For
                        End Select
                    End If
                Next
            End If
        End If

        '20170216 ì_Ç©ê¸ÇìÆÇ©Ç∑ÇÊÇ§Ç…ïœçX

        For Each wZukei In mcolZukeis

            ' The anchor is the first selected shape of type 44 or 0; its position and extent
            ' drive the bounds check and the Select below.
            If wZukei.blnSelect = True Then
                If wZukei.intType = 44 Or wZukei.intType = 0 Then
                    Exit For
                End If
            End If

        Next


        ' wdx1/wdy1 is the anchor's new top-left and wdx2/wdy2 adds lngValue5/lngValue6 as its
        ' extent. Example: lngValue1 = 5 and lngX = -10 give wdx1 = -5, so the move is rejected.
        wdx1 = wZukei.lngValue1 + lngX
        wdy1 = wZukei.lngValue2 + lngY
        wdx2 = wdx1 + wZukei.lngValue5
        wdy2 = wdy1 + wZukei.lngValue6


        With wLead
            ' A corner outside 0 to BitmapWidth/BitmapHeight cancels the whole move before any
            ' shape or grid cell is changed.
            If wdx1 < CShort(0) Or wdy1 < CShort(0) Or wdx2 > wLead.BitmapWidth Or wdy2 > wLead.BitmapHeight Then
                wLead.ForceRepaint()
                Exit Sub
            End If
        End With


        Select Case wZukei.intType
            Case 0, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 14, 15, 16, 18, 19, 20, 21, 22 _
                , 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 41, 42, 44 _
                , 47, 48, 49, 50, 51, 54, 55, 56, 57

                wZukei.lngValue1 += lngX
                wZukei.lngValue2 += lngY

                ' The anchor's type is kept because group 8888 members of that same type are not
                ' moved below.
                wZkeiID = wZukei.intType
                wZukei = Nothing
                For Each wZukei In mcolZukeis
                    ' Everything is deselected so that only the group member being processed is
                    ' selected when the drawing repaints.
                    If wZukei.blnSelect = True Then wZukei.blnSelect = False
                Next


                For Each wZukei In mcolZukeis
                    If wZukei.lngGroopNo = 8888 Then
                        If wZukei.intType <> wZkeiID Then
                            wZukei.lngValue1 += lngX
                            wZukei.lngValue2 += lngY
                            ' Type 43 shapes also shift values 3 to 6 by the same offset, so all
                            ' their coordinates move together.
                            If wZukei.intType = 43 Then
                                wZukei.lngValue3 += lngX
                                wZukei.lngValue4 += lngY
                                wZukei.lngValue5 += lngX
                                wZukei.lngValue6 += lngY

                            End If

                            wZukei.blnSelect = True

                            intRow = -1
                            wLead.ForceRepaint()


                            '20170109 Zukeiñàï™ÇæÇØÇ∆ÇËèoÇµÇƒÇ‹Ç∑

                            If wZukei.strStrings = "" Or wZukei.strStrings = ",," Then
                                intRow = -1
                            Else
                                ' Field 6 is the part number searched in column 0 of flexPoint
                                ' from row 1 with a full match; -1 means no row, and an empty or
                                ' ",," string skips the search.
                                intResult = SplitStringByDelimiter(wZukei.strStrings, strValue, ",")
                                intBuzaiID = basCommon.CIntSafty(strValue(6))
                                intRow = (flexPoint.FindRow(CInt(intBuzaiID), 1, 0, False, True, False))
                            End If


                            If intRow <> -1 Then
                                intCol = intRow
                                ' Up to 21 work points go into consecutive rows starting at the
                                ' found row; a point with X = 0 is skipped and does not advance
                                ' the row, and a row is added when the next row would be past the
                                ' end.
                                For i = 0 To 20
                                    If wZukei.RAPointWork(i).X <> 0 Then
                                        flexPoint.Item(intCol, 3) = wZukei.RAPointWork(i).X
                                        flexPoint.Item(intCol, 4) = wZukei.RAPointWork(i).Y

                                        ' A row marked "R" in column 9 refers to the row whose
                                        ' columns 0 and 1 equal its columns 7 and 8; that row gets
                                        ' the same new point, and its previous point is kept in
                                        ' wPrevX/wPrevY.
                                        If flexPoint.Item(intCol, 9) = "R" Then
                                            wRefNo = flexPoint.Item(intCol, 7)
                                            wRefSub = flexPoint.Item(intCol, 8)

                                            For intRowNo = 1 To flexPoint.Rows.Count - 1
                                                If flexPoint.Item(intRowNo, 0) = wRefNo And flexPoint.Item(intRowNo, 1) = wRefSub Then
                                                    wPrevX = flexPoint.Item(intRowNo, 3)
                                                    wPrevY = flexPoint.Item(intRowNo, 4)
                                                    flexPoint.Item(intRowNo, 3) = wZukei.RAPointWork(i).X
                                                    flexPoint.Item(intRowNo, 4) = wZukei.RAPointWork(i).Y

                                                    ' When column 2 of the moving row is "t", the
                                                    ' reference number, sub number and old and new
                                                    ' points are queued so type 43 shapes can follow
                                                    ' after the loop.
                                                    If flexPoint.Item(intCol, 2) = "t" Then

                                                        If wCnt > UBound(wRet) Then
                                                            ReDim Preserve wRet(wCnt), wRetY(wCnt), wRetV(wCnt), wRetW(wCnt), RetPoint(wCnt), RetPoint2(wCnt)
                                                        End If
                                                        wRet(wCnt) = wRefNo
                                                        wRetY(wCnt) = wRefSub
                                                        wRetV(wCnt) = wPrevX
                                                        wRetW(wCnt) = wPrevY

                                                        RetPoint(wCnt) = flexPoint.Item(intRowNo, 3) '20170120 êÖïΩÇ©ÇÁÇ‚ÇÈÇÆÇ‡Ç¢ÇøÇÒè„â∫Ç≥ÇÍÇƒÇ‹Ç∑
                                                        RetPoint2(wCnt) = flexPoint.Item(intRowNo, 4)

                                                        wCnt = wCnt + 1

                                                    End If

                                                    Exit For
                                                End If

                                            Next intRowNo

                                        End If

                                        intCol = intCol + 1
                                        If intCol = flexPoint.Rows.Count Then
                                            flexPoint.Rows.Count += 1
                                        End If
                                    End If
                                Next i
                            End If

                            ' Each member is deselected after processing; the whole group is
                            ' reselected after the Select.
                            wZukei.blnSelect = False
                            wZukei = Nothing
                        End If
                    End If
                Next wZukei

            Case 17, 25
                ' Types 17 and 25 move only the anchor, value2 by lngY and values 1, 3 and 4 by
                ' lngX, and leave the grid and group alone.
                wZukei.lngValue2 += lngY
                'Åñè]ÇµÇ»Ç¢
                wZukei.lngValue4 += lngX
                wZukei.lngValue1 += lngX
                wZukei.lngValue3 += lngX

                wZukei = Nothing
            ' Other anchor types are not moved, but the group is still reselected below.
            Case Else

                wZukei = Nothing


        End Select

        For Each wZukei In mcolZukeis
            If wZukei.lngGroopNo = 8888 Then
                wZukei.blnSelect = True
            End If
        Next

        wBuzaiNo = 0
        wBuzaiSub = 0
        wOldX = 0
        wOldY = 0
        wNewX = 0
        wNewY = 0

        If wCnt > 0 Then
            ' Each queued entry moves at most one type 43 shape: the first whose field 6 equals
            ' the reference number and whose start point (values 1, 2), or else end point (values
            ' 3, 4), equals the old point takes the new point.
            For i = 0 To wCnt - 1

                wBuzaiNo = wRet(i)
                wBuzaiSub = wRetY(i)
                wOldX = wRetV(i)
                wOldY = wRetW(i)
                wNewX = RetPoint(i)
                wNewY = RetPoint2(i)


                For Each wZukeiRC In mcolZukeis
                    If wZukeiRC.intType = 43 Then
                        intResult = SplitStringByDelimiter(wZukeiRC.strStrings, strValue, ",")
                        ' strValue(6) is a string compared with a Short; Option Strict Off lets
                        ' the comparison convert implicitly.
                        If strValue(6) = wBuzaiNo Then
                            If wOldX = wZukeiRC.lngValue1 And wOldY = wZukeiRC.lngValue2 Then
                                wZukeiRC.lngValue1 = wNewX
                                wZukeiRC.lngValue2 = wNewY
                                Exit For
                            ElseIf wOldX = wZukeiRC.lngValue3 And wOldY = wZukeiRC.lngValue4 Then
                                wZukeiRC.lngValue3 = wNewX
                                wZukeiRC.lngValue4 = wNewY
                                Exit For
                            End If
                        End If
                    End If

                Next wZukeiRC

            Next

            ' mintDuctCalc is reset to 0 only when at least one reference move was queued.
            mintDuctCalc = 0
        End If

        wZukei = Nothing

    End Sub


End Class
