' Draws the duct-diameter legend block for a plan drawing and reads drawing settings and part data
' from the databases. DrawLabelDuct_SizeOld scans the duct shapes in mcolZukeisDuctPlan and flags
' which diameters occur. It then removes the earlier legend (group 1000) from mcolZukeis and
' appends a frame, row separators, a heading, and one text label plus one sample duct line per
' diameter. SetDuctColorMode and SetPlanTitleFlg read the first row of tblZumenSitei through the
' shared gcmd/gdbRD and fall back to other sources when the stored value is 0. getOut_Flg and
' getHoodCLR look up part rows, and getHoodCLR chains a part lookup into the hood table to return
' a colour name. Because gcmd and gdbRD are shared, each routine closes its reader before the next
' query reuses the command.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.Collections.Generic

Partial Module basZumen
    '基本設計図モジュール

    ''' <summary>
    ''' ダクト径凡例変更   20150728 依頼No.124 Priority-3
    ''' </summary>
    ''' <param name="intZumenID"></param>
    ''' <param name="intType"></param>
    ''' <param name="colZukeis"></param>
    ''' <remarks></remarks>
    Public Sub DrawLabelDuct_SizeOld(ByVal intZumenID As Short, ByVal intType As Short, ByRef colZukeis As Collection)
        '品種ラベル描画処理（フアン関連のみ）  2015/02/04

        Dim arrStrWork(-1) As String
        Dim mudtZukei As Zukei
        Dim i As Short
        Dim intGetCount As Short
        Dim intGetZukeiNoLast As Short
        Dim intCount As Short

        Dim strSisituName As String
        Dim strHinmeiLabel As String
        Dim intCount2 As Short
        Dim intCount3 As Short
        Dim strSisituLabel As String
        Dim intHideStartNum As Integer
        Dim lngZukeiNo As Integer
        Dim intFontSize As Short
        Dim strValue As String
        Dim intHinmeiLabelHeight As Integer
        Dim intHanreiCount As Short
        Dim arrLine() As String
        Dim intLinecount, intLineMax As Short
        Dim StrBuff As String
        Dim intDpi, intHanreiDpi As Short
        Dim lngHanreiX As Integer
        Dim lngHanreiY As Integer

        Dim strHinmei As String
        Dim strSyurui As String
        Dim dblKaisetu As Double
        Dim lngYpos As Integer
        Dim lngKaisetuTempSize As Integer
        '----追加3/25 090610
        Dim lngBikouX As Integer
        Dim lngBikouY As Integer
        Dim lngBiko_x1, lngBiko_y1 As Integer
        Dim lngBiko_x2, lngBiko_y2 As Integer
        Dim blnBiko As Boolean
        '----
        Dim strDecimal As String
        Dim intStart As Short
        Dim lngDuctX As Integer
        Dim lngDuctY As Integer
        Dim lngDuctY1 As Integer
        Dim strName As String
        Dim strName2 As String
        Dim strDist As String
        Dim strDuctColorCaption As String
        Dim lngDuctX1 As Integer
        Dim lngDuctY2 As Integer
        Dim lngDuctWidth As Integer
        Dim lngDuctHeight As Integer
        Dim lngFontSize As Integer
        Dim intRet As Short
        Dim strColor As String
        Dim strSiteiName As String
        Dim intDuctHanreiTextMinusVal As Integer  '凡例一覧表でのダクト添字文字列の表示位置下げ数
        Dim intDuctHanreiTextUpDown As Integer    '凡例一覧表でのダクト添字文字列の表示位置余白幅

        '凡例一覧表でのダクト添字
        strSiteiName = "D0-50"
        strDuctColorCaption = ""
        intDpi = 0
        intCount3 = 0
        lngHanreiX = 0
        lngHanreiY = 0
        lngBiko_x1 = 0
        lngBiko_y1 = 0
        ' Reuses the position of an existing legend frame (group 1000, type 0) so that a redraw
        ' lands where the previous legend was.
        For Each mudtZukei In mcolZukeis
            If mudtZukei.lngGroopNo = 1000 Then
                If mudtZukei.intType = 0 Then
                    lngHanreiX = mudtZukei.lngValue1
                    lngHanreiY = mudtZukei.lngValue2
                    lngBiko_x1 = mudtZukei.lngValue5
                    lngBiko_y1 = mudtZukei.lngValue6
                End If
            End If
        Next

        ' When no frame was found, or it sat at (0,0), the default corner is x = m2b(355)+m2b(18).
        ' The y value is m2b(218) for type 1 or m2b(203) otherwise, minus m2b(8) in both cases.
        If lngHanreiX = 0 And lngHanreiY = 0 Then
            lngHanreiX = m2b(355) + m2b(18)

            If intType = 1 Then
                lngHanreiY = m2b(218)
            Else
                lngHanreiY = m2b(203)
            End If
            lngHanreiY = lngHanreiY - m2b(8)
        End If

        ' Nine flags: slots 0–7 stand for 50φ to 300φ in ascending order, and slot 8 stands for
        ' the "その他" row. A slot is 1 when at least one duct of that kind exists.
        Dim arrHanrei(8) As Short
        strHinmeiLabel = ""
        intCount2 = 0
        For intCount = 0 To 8
            arrHanrei(intCount) = 0
        Next intCount
        ' Type 43 shapes hold a comma-separated record in strStrings, with the size label in field
        ' 3 and a code in field 7. Each record needs at least eight fields for arrStrWork(7) to
        ' exist. A code of A0 or A1 sets slot 8 whatever the size. For example,
        ' "1,R,100,100φ,Duct100,5,36,D0" sets slot 2. A size label not in the list sets no slot.
        For Each mudtZukei In mcolZukeisDuctPlan
            If mudtZukei.intType = 43 Then
                intRet = SplitStringByDelimiter(mudtZukei.strStrings, arrStrWork, ",")
                strHinmeiLabel = arrStrWork(3)
                If arrStrWork(7) = "A0" Or arrStrWork(7) = "A1" Then
                    arrHanrei(8) = 1
                Else
                    Select Case strHinmeiLabel
                        Case "50φ"
                            arrHanrei(0) = 1
                        Case "75φ"
                            arrHanrei(1) = 1
                        Case "100φ"
                            arrHanrei(2) = 1
                        Case "125φ"
                            arrHanrei(3) = 1
                        Case "150φ"
                            arrHanrei(4) = 1
                        Case "200φ"
                            arrHanrei(5) = 1
                        Case "250φ"
                            arrHanrei(6) = 1
                        Case "300φ"
                            arrHanrei(7) = 1
                    End Select
                End If
                ' Every type 43 shape is counted, even one with an unlisted size. The empty check
                ' below counts the filled slots instead.
                intCount2 = intCount2 + 1
            End If
        Next

        '仮にこの時点で既存のDUCT_SITEIを消しておく（２回チェックボタンが押された時のため）
        For i = mcolZukeis.Count To 1 Step -1
            mudtZukei = mcolZukeis(i)
            If mudtZukei.lngGroopNo = 1000 Then
                mcolZukeis.Remove(i)
            End If
        Next

        ' Counts distinct flagged slots, which becomes the number of legend rows and drives the
        ' frame height and separator count.
        intGetCount = 0
        For intCount = 0 To 8
            If arrHanrei(intCount) = 1 Then
                intGetCount = intGetCount + 1
            End If
        Next intCount

        '品番データが１件もない時はその品種を描画しない
        If intGetCount = 0 Then
            Exit Sub
        End If

        '-------------------------------------
        '凡例一覧表描画 20101202
        '-------------------------------------
        lngFontSize = 3
        ' Group 1000 tags every legend shape, which is what the search loop and the removal loop
        ' above rely on when this routine runs again.
        lngZukeiNo = 1000
        lngDuctX = 0
        lngDuctY = 0
        lngDuctX = lngHanreiX
        lngDuctY = lngHanreiY
        intDuctHanreiTextUpDown = m2b(20)
        intHinmeiLabelHeight = 6

        ' The frame is m2b(32) wide. Its height is a 5-unit heading, 6 units per row and 1 unit of
        ' margin. For three rows that gives m2b(5)+m2b(18)+m2b(1).
        mudtZukei = New Zukei
        With mudtZukei
            .intType = 0
            .lngValue1 = lngDuctX
            .lngValue2 = lngDuctY
            .lngValue5 = m2b(32)
            .lngValue6 = m2b(5) + m2b(intHinmeiLabelHeight * intGetCount) + m2b(1)
            .sngValue9 = 1
            .lngGroopNo = lngZukeiNo
            mcolZukeis.Add(mudtZukei)
        End With

        intHideStartNum = 0
        intCount = 0

        ' Adds one horizontal separator (type 25) per row across the frame width. The first sits
        ' m2b(5) below the frame top, under the heading.
        For intCount2 = 1 To intGetCount

            intCount = intCount + 1

            mudtZukei = New Zukei
            With mudtZukei
                .intType = 25
                .lngValue1 = lngDuctX
                If intCount = 1 Then
                    .lngValue2 = lngDuctY + m2b(5)
                Else
                    ' intHideStartNum carries the previous separator's y, so each separator sits
                    ' m2b(6) below the one before it.
                    .lngValue2 = intHideStartNum + m2b(intHinmeiLabelHeight)
                End If
                intHideStartNum = .lngValue2
                .lngValue3 = lngDuctX + m2b(32)
                .lngValue4 = .lngValue2
                .lngValue7 = 1
                .sngValue9 = 1
                .lngGroopNo = lngZukeiNo
                mcolZukeis.Add(mudtZukei)
            End With
        Next

        intCount = 0
        intDuctHanreiTextMinusVal = 0

        '20101202
        strDist = "　　 ダクト径" & vbCrLf


        ' The heading text goes at the frame corner offset by m2b(1). Its measured height is also
        ' used below to centre sample lines.
        mudtZukei = New Zukei
        With mudtZukei
            .intType = 26
            .lngValue1 = lngDuctX + m2b(1)
            .lngValue2 = lngDuctY + m2b(1)
            .lngValue5 = GetTextWidth(strDist, lngFontSize)
            .lngValue6 = GetTextHeight(strDist, lngFontSize)
            .lngValue7 = lngFontSize
            ' Half the heading text height becomes the vertical offset that places each sample
            ' line mid-row. The Double result is rounded into an Integer.
            lngKaisetuTempSize = .lngValue6 / 2
            .sngValue9 = 1
            .strStrings = strDist
            .lngGroopNo = lngZukeiNo
            mcolZukeis.Add(mudtZukei)
        End With
        mudtZukei = Nothing

        strName = ""

        ' Visiting slots in index order sorts the rows by diameter with "その他" last. intCount
        ' numbers only the flagged slots, so row n lines up with separator n.
        For intCount2 = 0 To 8
            If arrHanrei(intCount2) = 1 Then
                Select Case intCount2
                    Case 0
                        strName = "φ50"
                        strSiteiName = "D0"
                        intDpi = 50
                    Case 1
                        strName = "φ75"
                        strSiteiName = "D0"
                        intDpi = 75
                    Case 2
                        strName = "φ100"
                        strSiteiName = "D0"
                        intDpi = 100
                    Case 3
                        strName = "φ125"
                        strSiteiName = "D0"
                        intDpi = 125
                    Case 4
                        strName = "φ150"
                        strSiteiName = "D0"
                        intDpi = 150
                    Case 5
                        strName = "φ200"
                        strSiteiName = "D0"
                        intDpi = 200
                    Case 6
                        strName = "φ250"
                        strSiteiName = "D0"
                        intDpi = 250
                    Case 7
                        strName = "φ300"
                        strSiteiName = "D0"
                        intDpi = 300
                    Case 8
                        strName = "その他"
                        strSiteiName = "D0"
                        ' The "その他" row draws its sample with the 300 settings, so it looks like
                        ' the 300 row apart from its label.
                        intDpi = 300
                End Select

                intCount = intCount + 1
                strDist = strName & vbCrLf


                mudtZukei = New Zukei
                With mudtZukei
                    .intType = 26
                    .lngValue1 = lngDuctX + m2b(1) + intDuctHanreiTextUpDown
                    ' Row text y is the frame top plus m2b(1 + 6·row); row 1 gives m2b(7) and row
                    ' 2 gives m2b(13). The text is indented m2b(20), right of the sample line.
                    ' intDuctHanreiTextMinusVal is 0 here, so it does not move anything.
                    .lngValue2 = lngDuctY + m2b(1 + intHinmeiLabelHeight * intCount) - intDuctHanreiTextMinusVal
                    .lngValue5 = GetTextWidth(strDist, lngFontSize)
                    .lngValue6 = GetTextHeight(strDist, lngFontSize)
                    .lngValue7 = lngFontSize
                    .sngValue9 = 1
                    .strStrings = strDist
                    .lngGroopNo = lngZukeiNo
                    mcolZukeis.Add(mudtZukei)
                End With
                mudtZukei = Nothing

                ' The sample duct runs from x+m2b(4) to x+m2b(17) at the row's text y plus half
                ' the heading height. lngValue3/4 hold a point at x+m2b(9) on the same y.
                mudtZukei = New Zukei
                With mudtZukei
                    .intType = 43
                    .lngValue1 = lngDuctX + m2b(4)
                    .lngValue2 = lngDuctY + m2b(1 + intHinmeiLabelHeight * intCount) + lngKaisetuTempSize - intDuctHanreiTextMinusVal
                    .lngValue5 = lngDuctX + m2b(17)
                    .lngValue6 = .lngValue2
                    .lngValue3 = lngDuctX + m2b(9)    '20120921
                    .lngValue4 = .lngValue6   '20120921

                    ' A template duct record is split, then fields 2, 3, 4 and 7 are replaced for
                    ' the current row. For intDpi 125 the result is
                    ' "1,R,125,125φ,Duct125,5,36,D0".
                    strDist = "1,R,50,50φ,Duct50,5,36,D0" '=1,R,単線,表示名称,名称,L2,藩次,D0"
                    intRet = SplitStringByDelimiter(strDist, arrStrWork, ",")

                    '選択された径を元に図形ラインの情報を書き換える
                    arrStrWork(2) = intDpi
                    arrStrWork(3) = intDpi & "φ"             '20120903
                    arrStrWork(4) = "Duct" & intDpi         'ADD 20121122
                    arrStrWork(7) = strSiteiName
                    .strStrings = ""
                    ' Rejoins the fields with a comma after each one except the last. intRet from
                    ' the split is taken as the field count.
                    For intCount3 = 0 To intRet - 1
                        .strStrings = .strStrings & arrStrWork(intCount3)
                        If intCount3 = intRet - 1 Then
                        Else
                            .strStrings = .strStrings & ","
                        End If
                    Next
                    ' Maps the diameter to the lngValue7 code. 75 maps to 22, out of sequence with
                    ' the others. The 350 and 999 branches cannot be reached here, since intDpi
                    ' only takes the values 50 to 300.
                    Select Case intDpi
                        Case 50
                            .lngValue7 = 4
                        Case 100
                            .lngValue7 = 5
                        Case 125
                            .lngValue7 = 6
                        Case 150
                            .lngValue7 = 7
                        Case 200
                            .lngValue7 = 8
                        Case 250
                            .lngValue7 = 9
                        Case 300
                            .lngValue7 = 10
                        Case 350
                            .lngValue7 = 11
                        Case 999
                            .lngValue7 = 12
                        Case 75
                            .lngValue7 = 22
                    End Select
                    .lngGroopNo = lngZukeiNo

                    mcolZukeis.Add(mudtZukei)
                End With
                mudtZukei = Nothing
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sets gintDuctColorMode for ductwork of type 1 (column DuctColor_A) or type 2 (DuctColor_B).
    ''' The value is read from the first tblZumenSitei row only, and any other intType leaves it 0.
    ''' </summary>
    Public Sub SetDuctColorMode(ByVal intType As Short)
        'ダクトの色を設定
        Dim intDuctColorMode As Short
        Dim strDuctColorMode As String

        intDuctColorMode = 0
        gcmd.CommandText = "SELECT * FROM tblZumenSitei"
        gdbRD = gcmd.ExecuteReader
        If Not gdbRD.HasRows Then
            intDuctColorMode = 0
        Else
            Do While gdbRD.Read
                Select Case intType
                    Case 1
                        strDuctColorMode = gdbRD("DuctColor_A").ToString
                        intDuctColorMode = CIntSafty(strDuctColorMode)
                    Case 2
                        strDuctColorMode = gdbRD("DuctColor_B").ToString
                        intDuctColorMode = CIntSafty(strDuctColorMode)
                End Select
                Exit Do
            Loop
        End If
        gdbRD.Close()

        ' A mode of 0 means nothing is set for this drawing. The lookup then opens the
        ' automatic-selection databases and picks the PES connection for PlanGroupNo 1 or the SP
        ' connection otherwise.
        If intDuctColorMode = 0 Then
            ' add 業者IDの調査方法 2014.11.19

            '業者選択がされていない時は自動選択
            Call OpenAutoPESDB()
            '2007/05/15
            Call OpenAutoSPDB()
            If L_W.PlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If


            ' Only the first row of the group, taken in RecNo order, is read.
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            Do While gdbRDMstHinAuto.Read()
                Select Case intType
                    Case 1
                        strDuctColorMode = gdbRDMstHinAuto("DuctColor_A").ToString
                        intDuctColorMode = CIntSafty(strDuctColorMode)
                    Case 2
                        strDuctColorMode = gdbRDMstHinAuto("DuctColor_B").ToString
                        intDuctColorMode = CIntSafty(strDuctColorMode)
                End Select
                Exit Do
            Loop
            gdbRDMstHinAuto.Close()

            ' If the group row also gives 0, the ini setting plus 1 is used; for example, an ini
            ' value of 0 yields mode 1. Values 1–3 are kept, and any other value passes through
            ' unchanged.
            Select Case intDuctColorMode
                Case 0
                    Select Case intType
                        Case 1
                            intDuctColorMode = gIni.intDuctColorMode1 + 1
                        Case 2
                            intDuctColorMode = gIni.intDuctColorMode2 + 1
                    End Select

                Case 1
                    intDuctColorMode = 1
                Case 2
                    intDuctColorMode = 2
                Case 3
                    intDuctColorMode = 3
            End Select

        End If
        gintDuctColorMode = intDuctColorMode

    End Sub

    ''' <summary>
    ''' Sets gintPlanTitle from PlanTitleNo in the first tblZumenSitei row. When that value is 0 or
    ''' no row exists, the ini value is used and written back to the table.
    ''' </summary>
    Public Sub SetPlanTitleFlg()
        'プラン表題
        Dim intPT As Short
        Dim strLine As String
        Dim blnRead As Boolean

        intPT = 0
        gcmd.CommandText = "SELECT * FROM tblZumenSitei"
        gdbRD = gcmd.ExecuteReader
        If Not gdbRD.HasRows Then
            intPT = 0
        Else
            Do While gdbRD.Read
                strLine = gdbRD!PlanTitleNo.ToString
                intPT = CIntSafty(strLine)
                Exit Do
            Loop
        End If
        gdbRD.Close()

        If intPT = 0 Then
            intPT = gIni.intPlanTitle
            ' Re-queries because the first reader is already closed. HasRows decides whether a row
            ' must be inserted so that the following UPDATE has something to change.
            gcmd.CommandText = "SELECT * FROM tblZumenSitei"
            gdbRD = gcmd.ExecuteReader
            blnRead = gdbRD.HasRows
            gdbRD.Close()

            If Not blnRead Then
                gcmd.CommandText = "INSERT INTO tblZumenSitei (PlanTitleNo) values(0)"
                gcmd.ExecuteNonQuery()
            End If

            ' Has no WHERE clause, so every row's PlanTitleNo gets the ini value. If the ini value
            ' is also 0, the same fallback and write repeat on each call.
            gcmd.CommandText = "UPDATE tblZumenSitei SET PlanTitleNo=" & intPT
            gcmd.ExecuteNonQuery()
        End If
        gintPlanTitle = intPT
    End Sub


    ''' <summary>
    ''' Returns Out_Flg for the part matching room, sub-room, equipment type and Syu. The loop does
    ''' not exit early, so with several matches the last row read wins, and with none the result is
    ''' 0.
    ''' </summary>
    Public Function getOut_Flg(ByVal intRoomID As Short, ByVal intRoomIDSub As Short, _
                            ByVal intKikiType As Short, ByVal intSyu As Short) As Short
        '機器種類が消しかどうか？ '4/28

        getOut_Flg = 0
        gcmd.CommandText = "select * from tblBuzai " & " WHERE RoomID=" & intRoomID & " AND RoomIDSub=" & intRoomIDSub _
            & " AND KikiType=" & intKikiType & " AND Syu=" & intSyu & " order by RoomID,Syu"
        gdbRD = gcmd.ExecuteReader
        If Not gdbRD.HasRows Then
        Else
            Do While gdbRD.Read
                getOut_Flg = CIntSafty(gdbRD("Out_Flg").ToString)
            Loop
        End If

        gdbRD.Close()

    End Function

    ''' <summary>
    ''' Returns the colour name of the hood part tied to a room or main record, found by getting a
    ''' part number first and then looking it up in tbl_hood.
    ''' </summary>
    Public Function getHoodCLR(ByVal strHinban As String, _
    ByVal intHontID As Short, ByVal intBuzaiID As Short, ByVal intKikiType As Short) As String
        'フードの色を調べる

        Dim strHinban_H As String
        strHinban_H = ""
        Dim strStr As String
        strStr = ""

        '--------If文追加 2009/04/23-------------------
        Dim icmdBuzai As OleDb.OleDbCommand
        Dim irdBuzai As OleDb.OleDbDataReader
        ' For PlanNo 80, the part number is the first tblBuzaiD row for intHontID whose Kigou is
        ' "E" or "F". Otherwise it is HinbanB of the first tblBuzai row with Syu=1, read through a
        ' separate command on gcnDatabase.
        If L_W.PlanNo = 80 Then
            Dim strKigou As String
            gcmd.CommandText = "select * from tblBuzaiD WHERE HontID=" & intHontID & " ORDER BY ZumenID,HontID,Kigou"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read
                strKigou = gdbRD!Kigou.ToString
                If strKigou = "E" OrElse strKigou = "F" Then
                    strStr = Trim(gdbRD!Hinban.ToString)
                    Exit Do
                End If
            Loop
            gdbRD.Close()
        Else
            icmdBuzai = New OleDb.OleDbCommand
            icmdBuzai.Connection = gcnDatabase
            icmdBuzai.CommandText = "select * from tblBuzai WHERE RoomID=" & intHontID & " AND RoomIDSub=" & intBuzaiID & " AND KikiType=" & intKikiType & " AND Syu=1 ORDER BY RoomID,Syu"
            irdBuzai = icmdBuzai.ExecuteReader
            Do While irdBuzai.Read
                strStr = Trim(irdBuzai!HinbanB.ToString)
                Exit Do
            Loop
            irdBuzai.Close()
        End If
        '---------------------------------------------------
        If strStr = "" Then

            getHoodCLR = ""
        Else
            gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H=? Order by Hinban_H"
            ' Clears parameters both before and after the query, so the shared gcmdMst carries no
            ' leftover parameters into this call or into later queries.
            gcmdMst.Parameters.Clear()
            gcmdMst.Parameters.AddWithValue("@Hinban_H", strStr)
            gdbRDMst = gcmdMst.ExecuteReader
            Do While gdbRDMst.Read
                getHoodCLR = Trim(gdbRDMst!Iro_Name.ToString)
                Exit Do
            Loop
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()

            getHoodCLR = getHoodCLR
        End If

    End Function

End Module
