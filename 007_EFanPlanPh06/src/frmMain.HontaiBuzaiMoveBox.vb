' Handles moving a selection of drawing shapes as one box, along with several button handlers and
' two index enumerations. The move routine tags selected shapes with group 8888 and records their
' paste handles in flexRA0. It derives a bounding box from the Fixed handles, adds a lime box
' shape for it and pulls the box back inside the LEAD bitmap if needed. It then saves the grid to
' UndoMove.xls and passes the box centre to LEAD_MouseDown. The other handlers open the
' specification and energy sheet dialogs, warn as mintHontaiID nears or passes its limit, and
' raise mintNoti_On when any of sixteen cmdNoti buttons is pressed.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub Hontai_Buzai_MoveBox()
        Dim dblRtn As Double
        Dim mintSelectNo As Short = 0
        ' leadMain is indexed by ZumenID minus one, so drawing ID 1 uses leadMain(0).
        Dim intLeadNo As Short = L_W.ZumenID - 1
        Dim StartID As Short
        Dim EndID As Short
        Dim LEAD As AxTalsaZa.AxLEAD = leadMain(intLeadNo)
        Dim XX As Int32 = 0
        Dim YY As Int32 = 0
        Dim strFName As String
        Dim MCad As Zukei = Nothing
        Dim Row As Short

        Dim start As Short
        Dim goal As Short

        Dim sizeHandles As Collection
        Dim sh As SizeHandle

        Dim lngMiLeft As Short
        Dim lngMiTop As Short
        Dim lngMiRight As Short
        Dim lngMiButtom As Short

        '選択部品がある場合-----
        Row = 0

        ' The next loop picks shapes by group number, not by selection flag, so any shape already
        ' carrying 8888 is included even if it is not selected.
        For Each MCad In basZumen.mcolZukeis
            If MCad.blnSelect = True Then
                MCad.lngGroopNo = 8888
            End If
        Next
        '範囲の左上を求める
        lngMiLeft = 9999
        lngMiTop = 9999
        lngMiRight = 0     '20120905
        lngMiButtom = 0    '20120905
        '貼り付け範囲をセット
        flexRA0.Rows.Count = 1
        flexRA0.Cols.Count = 6

        For Each MCad In basZumen.mcolZukeis
            If MCad.lngGroopNo = 8888 Then
                sizeHandles = New Collection
                sh = Nothing
                For mintSelectNo = 1 To sizeHandles.Count
                    sizeHandles.Remove(1)
                Next
                ' Each tagged shape fills a fresh collection with its paste handles. Every handle
                ' becomes one row holding its type, X and Y, followed by the shape's text and two
                ' values, so a shape with four handles repeats its data on four rows.
                MCad.GetSizeHandlesPaste(sizeHandles)
                For Each sh In sizeHandles
                    '-------------------------------------------
                    '貼り付け範囲をセットするため 20120901
                    flexRA0.Rows.Count = flexRA0.Rows.Count + 1
                    Row = flexRA0.Rows.Count - 1
                    flexRA0.Item(Row, HinbanSelectIndex.Kubun) = sh.strType
                    flexRA0.Item(Row, HinbanSelectIndex.Hinban) = sh.lngX
                    flexRA0.Item(Row, HinbanSelectIndex.Hinmei) = sh.lngY

                    flexRA0.Item(Row, HinbanSelectIndex.Noti_1) = MCad.strStrings
                    flexRA0.Item(Row, HinbanSelectIndex.Noti_2) = MCad.lngValue1
                    flexRA0.Item(Row, HinbanSelectIndex.Noti_3) = MCad.lngValue2

                    ' Only Fixed handles widen the bounding box; other handle types are written to
                    ' the grid but do not affect the extent.
                    Select Case sh.strType
                        Case "Fixed"
                            If lngMiLeft > sh.lngX Then lngMiLeft = sh.lngX
                            If lngMiTop > sh.lngY Then lngMiTop = sh.lngY
                            If lngMiRight < sh.lngX Then lngMiRight = sh.lngX
                            If lngMiButtom < sh.lngY Then lngMiButtom = sh.lngY
                    End Select

                Next

            End If
        Next

        '範囲の左上を求める
        gintPaste_Left = m2tX(lngMiLeft)
        gintPaste_Top = m2tY(lngMiTop)
        gintPaste_Width = m2tX(lngMiRight) - m2tX(lngMiLeft)
        gintPaste_Height = m2tY(lngMiButtom) - m2tY(lngMiTop)

        ' A type 0 shape spanning the box joins the drawing in group 8888 alongside the selected
        ' shapes, and its handles then replace the contents of mcolSizeHandles.
        MCad = New Zukei
        MCad.intType = 0
        MCad.lngValue1 = lngMiLeft '左上座標
        MCad.lngValue2 = lngMiTop
        MCad.lngValue5 = lngMiRight - lngMiLeft 'サイズ？
        MCad.lngValue6 = lngMiButtom - lngMiTop
        MCad.lngValue3 = ColorTranslator.ToOle(Color.Lime)
        MCad.blnSelect = True
        MCad.lngGroopNo = 8888      '仮の図形に8888を割り当てる
        MCad.intZumenID = L_W.ZumenID
        mcolZukeis.Add(MCad)

        '範囲の更新
        For mintSelectNo = 1 To mcolSizeHandles.Count
            mcolSizeHandles.Remove(1)
        Next
        MCad.GetSizeHandles(mcolSizeHandles)

        ' start, goal, EndID and StartID hold the left, top, right and bottom edges, which are
        ' checked against the LEAD bitmap size.
        start = lngMiLeft
        goal = lngMiTop
        EndID = lngMiRight
        StartID = lngMiButtom

        '範囲より外側に移動した場合、元に戻す
        XX = 0
        YY = 0

        If start < 0 Or goal < 0 Or EndID > LEAD.BitmapWidth Or StartID > LEAD.BitmapHeight Then

            ' Each shift is the distance back inside the bitmap. A left edge of -20 gives XX = 20,
            ' and a right edge of 520 on a 500-wide bitmap gives XX = -20. When both are out, the
            ' right-edge value overwrites the left one; YY works the same way.
            If start < 0 Then XX = -1 * start
            If goal < 0 Then YY = -1 * goal
            If EndID > LEAD.BitmapWidth Then XX = -1 * (EndID - LEAD.BitmapWidth)
            If StartID > LEAD.BitmapHeight Then YY = -1 * (StartID - LEAD.BitmapHeight)

            Move_8888(XX, YY) '図形の移動

            ' Every branch adds the same XX and YY to all four edges, so the stored box follows
            ' the shapes moved by Move_8888.
            If start < 0 Then
                lngMiLeft = lngMiLeft + XX
                lngMiRight = lngMiRight + XX
                lngMiTop = lngMiTop + YY
                lngMiButtom = lngMiButtom + YY

            ElseIf goal < 0 Then
                lngMiLeft = lngMiLeft + XX
                lngMiRight = lngMiRight + XX
                lngMiTop = lngMiTop + YY
                lngMiButtom = lngMiButtom + YY

            ElseIf EndID > LEAD.BitmapWidth Then
                lngMiLeft = lngMiLeft + XX
                lngMiRight = lngMiRight + XX
                lngMiTop = lngMiTop + YY
                lngMiButtom = lngMiButtom + YY
            ElseIf StartID > LEAD.BitmapHeight Then
                lngMiLeft = lngMiLeft + XX
                lngMiRight = lngMiRight + XX
                lngMiTop = lngMiTop + YY
                lngMiButtom = lngMiButtom + YY

            End If

        End If

        '選択モードに戻す
        ChangeMode(0)

        ' Any earlier UndoMove.xls in the work folder is deleted before the grid is saved as sheet
        ' Move, so the file holds only this move's rows.
        strFName = gIni.strWorkFolder + "\UndoMove.xls"
        If File.Exists(strFName) Then
            File.Delete(strFName)
        End If
        'ファイルに書き込む
        flexRA0.SaveExcel(strFName, "Move")
        ' The box centre is converted from bitmap to control coordinates by dividing by the
        ' SrcWidth/DstWidth ratio and adding the destination offset. For left 100, right 300, a
        ' ratio of 2 and DstLeft 10, XX = 200 / 2 + 10 = 110. Assigning the Double results to
        ' Int32 rounds them.
        XX = lngMiLeft + (lngMiRight - lngMiLeft) / 2
        YY = lngMiTop + (lngMiButtom - lngMiTop) / 2
        dblRtn = LEAD.SrcWidth / LEAD.DstWidth
        XX = XX / dblRtn + LEAD.DstLeft
        YY = YY / dblRtn + LEAD.DstTop

        ' The centre point goes to LEAD_MouseDown with button value 1 and shift 0, after
        ' ChangeMode(0) has switched back to selection mode.
        LEAD_MouseDown(1, 0, XX, YY)

    End Sub

    Private Sub cmdSiyou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSiyou.Click
        Dim i As Int32 = 0
        Dim intRet As Short
        Dim Pnl As Short = -1
        Dim StShort As Short = 0

        '選択部品がある場合-----
        intRet = frmSiyou.ShowDialog(Me)
        If intRet = vbOK Then
            '$$会議05$$↓
            i = frmSiyou.mintGroupNo
            '$$会議05$$↑
            For StShort = 0 To lstSiyou.Items.Count - 1
                ' The position found in lstSiyou is used directly as the cboSiyou index; if the
                ' group is absent, Pnl stays -1.
                If i = lstSiyou.Items(StShort) Then
                    Pnl = StShort
                    Exit For
                End If
            Next
            ' The combo box changes only when the group is found in the list.
            If Pnl >= 0 Then
                cboSiyou.SelectedIndex = Pnl
            End If
        End If
        ' frmSiyou is disposed whichever way the dialog was closed.
        frmSiyou.Dispose()
    End Sub

    '本体機種数確認 20110414
    Private Sub Check_HontID()
        Dim strMsg As String = ""
        Dim intMax As Short = 0

        intMax = mintHontaiID
        ' With 300 or more, the limit-exceeded message is shown; from 251 to 299, a nearing-limit
        ' warning is shown; at 250 or fewer, nothing is shown. For example, 260 warns and 300
        ' reports that the limit has been passed.
        If intMax >= 300 Then
            strMsg = "本体識別用IDが限界を超えています。" & vbNewLine
            strMsg = strMsg & "見積書発行、見積明細編集などが異常になります。" & vbNewLine & vbNewLine
            strMsg = strMsg & "担当者に連絡してください。"
            strMsg = strMsg & vbNewLine & "※一旦、データを保存してください。"
            Call MsgBox(strMsg, MsgBoxStyle.Information, "本体機種数確認")
        ElseIf intMax > 250 Then
            strMsg = "本体追加数の限界が近くなっています。" & vbNewLine
            strMsg = strMsg & vbNewLine
            strMsg = strMsg & "担当者に連絡してデータの最適化処理を依頼してください。"
            strMsg = strMsg & vbNewLine & "※一旦、データを保存してください。"
            Call MsgBox(strMsg, MsgBoxStyle.Information, "本体機種数確認")
        End If
    End Sub

    Private Sub cmdEne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEne.Click
        Dim XX As Boolean = False
        Dim SaveSelect As Object

        ' SelectRASA and gintEneSheet06 are set to 1 only while the energy sheet dialog is open;
        ' both are restored once it closes.
        SaveSelect = SelectRASA
        SelectRASA = 1

        '据付き時に工数計算する
        gintEneSheet06 = 1
        XX = frmEneSheet.ShowDialog(Me)
        frmEneSheet = Nothing

        frmEneSheet.Dispose()
        SelectRASA = SaveSelect
        gintEneSheet06 = 0
    End Sub

    Private Sub cmdNoti_0_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdNoti_0.MouseDown, cmdNoti_1.MouseDown, cmdNoti_2.MouseDown, cmdNoti_3.MouseDown, cmdNoti_4.MouseDown, cmdNoti_5.MouseDown, cmdNoti_6.MouseDown, cmdNoti_7.MouseDown, cmdNoti_8.MouseDown, cmdNoti_9.MouseDown, cmdNoti_10.MouseDown, cmdNoti_11.MouseDown, cmdNoti_12.MouseDown, cmdNoti_13.MouseDown, cmdNoti_14.MouseDown, cmdNoti_15.MouseDown
        ' A mouse press on any of the sixteen cmdNoti buttons sets the flag, and nothing here
        ' clears it.
        mintNoti_On = 1
    End Sub

    Private Sub cmdNoti_0_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles cmdNoti_0.PreviewKeyDown, cmdNoti_1.PreviewKeyDown, cmdNoti_2.PreviewKeyDown, cmdNoti_3.PreviewKeyDown, cmdNoti_4.PreviewKeyDown, cmdNoti_5.PreviewKeyDown, cmdNoti_6.PreviewKeyDown, cmdNoti_7.PreviewKeyDown, cmdNoti_8.PreviewKeyDown, cmdNoti_9.PreviewKeyDown, cmdNoti_10.PreviewKeyDown, cmdNoti_11.PreviewKeyDown, cmdNoti_12.PreviewKeyDown, cmdNoti_13.PreviewKeyDown, cmdNoti_14.PreviewKeyDown, cmdNoti_15.PreviewKeyDown
        ' Enter and Space, the keys that activate a focused button, set the same flag as a mouse
        ' press; other keys leave it unchanged.
        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Enter
                mintNoti_On = 1
            Case System.Windows.Forms.Keys.Space
                mintNoti_On = 1
        End Select
    End Sub

    Public Structure MIN_MAX
        Dim Cnt As Short
        Dim MinCnt As Short
        Dim MaxCnt As Short
        Dim ConnectD As Short
    End Structure

    ''' <summary>
    ''' Column positions for the item grid; this file uses only values 0 to 5, as flexRA0's six
    ''' columns.
    ''' </summary>
    Enum HinbanSelectIndex
        Kubun = 0
        Hinban = 1
        Hinmei = 2
        Noti_1 = 3
        Noti_2 = 4
        Noti_3 = 5
        Dsize = 6
        DsizeW = 7
        DsizeH = 8
        KikiType = 9
        Notch = 10
        Notchtype = 11
        ShapeType = 12
        Hood_1 = 13
        Hood_2 = 14
        Hood_3 = 15
        Hood_4 = 16
        Hood_5 = 17
        Hood_6 = 18
        Hood_7 = 19
        Hood_8 = 20
        Hood_9 = 21
        Hood_10 = 22
        Hood_11 = 23
        Hood_12 = 24
        Hood_13 = 25
        Hood_14 = 26
        Comment = 27
        KikiFlg_N = 28
        SeisanFlg = 29
    End Enum

    ''' <summary>
    ''' Values run from 0 in declaration order, so Label_0 is 0 and cmdKaizyo is 8.
    ''' </summary>
    Enum stbMainIndex
        Label_0
        Label_1
        Dummy_0
        cmdBaseOFF
        cmdHozyo
        txtPit
        Dummy_1
        Label_Copy
        cmdKaizyo
    End Enum

End Class
