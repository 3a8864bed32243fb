' Handles the toolbar and drawing-status buttons of the second plan-editing page, working on the
' shape collections and phase flags kept in basZumen and basFanPlanning. ChangePhase is the hub:
' it saves shapes through basZumen.UpdateZukeiData, empties the loaded shape collections, sets
' L_W.ZumenID and L_W.PhaseNo and asks LinkExe to hand off, and the caller closes the form when it
' reports success. Moving forward first runs ProcessPageOutEdit2, which updates tblPhase and
' tblMituSitei through the shared command and reader. The copy, delete and label buttons share one
' guard: while range-selection mode is on, a click only leaves that mode and does nothing else.
Option Strict Off
Option Explicit On
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form
#Region "宣言"
#End Region
#Region "Windows フォーム デザイナによって生成されたコード "
#End Region
#Region "入力 -> 部材編集"
    ''' <summary>
    ''' Prepares to leave this page by saving the shapes, clearing the loaded drawings and updating
    ''' flags in the database; returns False only if an exception escapes, because every shown path
    ''' ends by setting True.
    ''' </summary>
    Public Function ProcessPageOutEdit2() As Boolean
        Dim i As Short
        Dim intZumenID As Short
        Dim intPhaseInp As Short
        Dim strOutChk As String
        Dim intPhase As Short
        Dim strOutChkCtl As String
        Dim j As Short

        ' L_W.ZumenID counts from 1, while leadMain and the flexZumen rows are indexed from 0.
        intZumenID = basFanPlanning.L_W.ZumenID - 1
        ProcessPageOutEdit2 = False
        '---20061019-----
        '印刷後のデータ保持のため平面・ダクト平面図のＵＤ縮小
        basZumen.UpdateZukeiData(2)
        Call basLayout.UpdateLayoutData()
        '----------------
        '読み込んでたブロック図消去
        For i = 1 To basZumen.mcolZukeis.Count
            ' Count is read once when the loop starts, and each pass removes whatever is first, so
            ' the collection ends up empty; removing index i instead would skip every other item.
            basZumen.mcolZukeis.Remove(1)
        Next

        For i = 1 To basZumen.mcolZukeisDuctPlan.Count
            basZumen.mcolZukeisDuctPlan.Remove(1)
        Next
        '画像の消去（再表示フラグ立て）
        leadMain(intZumenID).Bitmap = 0
        '簡易コマンドの消去
        basZumen.mzukeiClipboard = Nothing

        intPhaseInp = 0
        strOutChk = ""

        basFanPlanning.gcmd.CommandText = "select * from tblPhase"
        basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
        If basFanPlanning.gdbRD.HasRows = False Then
            ' With no tblPhase row, 9 is used, and the Select below treats 9 the same as 0.
            intPhaseInp = 9
        Else
            basFanPlanning.gdbRD.Read()
            ' Only the first row is read; CIntSafty turns the field text into a number.
            intPhaseInp = basCommon.CIntSafty(basFanPlanning.gdbRD.Item("mcintPhaseEdit2").ToString)
        End If
        basFanPlanning.gdbRD.Close()
        '排煙設備未対応の換気設備計算を取得
        basFanPlanning.gcmd.CommandText = "select * from tblMituSitei"
        basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader
        If basFanPlanning.gdbRD.HasRows = False Then
            strOutChk = ""
        Else
            basFanPlanning.gdbRD.Read()
            ' As with tblPhase, only the first row counts, and an empty table leaves strOutChk
            ' empty, which skips the rewrite below.
            strOutChk = Trim(basFanPlanning.gdbRD.Item("OutChkTbl").ToString)
        End If
        basFanPlanning.gdbRD.Close()

        Select Case intPhaseInp
            Case 0, 9
                intPhase = 1
            Case Else
                intPhase = 0
        End Select

        ' The rewrite runs only while mcintPhaseEdit2 was 0 or the table was empty; the update
        ' after this block sets it to 1, so later calls skip it until something else resets the
        ' flag.
        If intPhase <> 0 Then
            If strOutChk <> "" Then
                strOutChkCtl = ""
                ' Builds a new flag string the same length as the old one: position 4 (j = 3) is
                ' forced to "1", and every other position is copied one at a time through
                ' basCommon.AnsiMidB.
                For j = 0 To Len(strOutChk) - 1
                    If j = 3 Then    '排煙設備のタイプチェック
                        strOutChkCtl = strOutChkCtl & "1"
                    Else
                        strOutChkCtl = strOutChkCtl & basCommon.AnsiMidB(strOutChk, j + 1, 1)
                    End If
                Next

                ' Apostrophes are doubled so the value stays one SQL string literal; with no WHERE
                ' clause every row of tblMituSitei gets the same value.
                basFanPlanning.gcmd.CommandText = "Update tblMituSitei SET OutChkTbl = '" & Replace(strOutChkCtl, "'", "''") & "'"
                basFanPlanning.gcmd.ExecuteNonQuery()

            End If
        End If

        basFanPlanning.gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = 1"
        basFanPlanning.gcmd.ExecuteNonQuery()


        '----------------
        '開き戸をチェックすると開き戸シンボルが削除されるのでチェック
        Call basVentCopy.Vent_Kaizyo()
        ProcessPageOutEdit2 = True

    End Function
#End Region
#Region "移動処理"
    ''' <summary>
    ''' Performs toolbar action Index (0 print, 1 save, 2 and 3 hand off to phase 12 or 14) and sets
    ''' blnUnload to True only when LinkExe reports that the hand-off happened.
    ''' </summary>
    Private Sub ChangePhase(ByRef Index As Short, ByRef blnUnload As Boolean)
        Dim i As Short
        Dim strPrinter As String
        Dim j As Short

        Select Case Index
            Case 0 '印刷
                ' DefaultButton2 makes No the default, so pressing Enter cancels printing.
                If MsgBox("図面を印刷します。" & vbNewLine & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
                strPrinter = "PRINTER"
                Call basZumen.PrintZumen(strPrinter, 2)
            Case 1
                Call basZumen.UpdateZukeiData(2)
            Case 2
                ' If saving fails, nothing is cleared and no hand-off is attempted.
                If basZumen.UpdateZukeiData(2) = False Then Exit Sub
                '読み込んでたブロック図消去
                For i = 1 To basZumen.mcolZukeis.Count
                    basZumen.mcolZukeis.Remove(1)
                Next
                For i = 1 To basZumen.mcolZukeisDuctPlan.Count
                    basZumen.mcolZukeisDuctPlan.Remove(1)
                Next

                ' The target drawing and phase must be set before LinkExe, which is given no
                ' arguments.
                basFanPlanning.L_W.ZumenID = 1
                basFanPlanning.L_W.PhaseNo = 12
                If LinkExe() = True Then
                    blnUnload = True
                    Exit Sub
                End If
                ' When LinkExe returns False, PhaseNo is set back to 13 and the form stays open.
                basFanPlanning.L_W.PhaseNo = 13

            Case 3
                ' Unlike case 2, saving happens inside ProcessPageOutEdit2, which also empties the
                ' collections.
                If ProcessPageOutEdit2() = False Then Exit Sub
                basFanPlanning.L_W.ZumenID = 1
                basFanPlanning.L_W.PhaseNo = 14
                If LinkExe() = True Then
                    blnUnload = True
                    Exit Sub
                End If
                basFanPlanning.L_W.PhaseNo = 13
        End Select
    End Sub
#End Region
#Region "ツールバークリック"
    ''' <summary>
    ''' Shared by two buttons: cmdExit runs action 2 and cmdNext runs action 3; Sender.name is
    ''' late-bound, which Option Strict Off permits.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click, cmdExit.Click
        Dim blnUnload As Boolean
        Dim Index As Short

        If Sender.name = "cmdExit" Then
            Index = 2
        Else
            Index = 3
        End If

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Call ChangePhase(Index, blnUnload)
        Me.Cursor = System.Windows.Forms.Cursors.Default

        If blnUnload = True Then
            ' Closes only after ChangePhase has restored the cursor and reported the hand-off.
            Me.Close()
        Else

        End If
    End Sub
#End Region
#Region "図面ステータス"
    ''' <summary>
    ''' Replaces the current shapes with those read from the drawing chosen in flexZumen, then
    ''' derives the group counter, symbol size and legend from what was read.
    ''' </summary>
    Private Sub cmdCopyZukeiAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCopyZukeiAll.Click
        Dim intZumenID As Short
        Dim vColZukeis As New Collection
        Dim i As Short
        Dim lngFrom As Integer
        Dim intOutZukeiID As Short
        Dim m_zukeiTmp As Zukei
        Dim bcolor As System.Drawing.Color
        Dim j As Short
        Dim lngVentSize As Integer
        Dim intMax As Integer

        intZumenID = basFanPlanning.L_W.ZumenID - 1
        '----図面範囲選択後は解除
        If basZumen.mcintRangeMode = 1 Then
            basZumen.mcintRangeMode = 0
            For i = basZumen.mcolZukeis.Count To 1 Step -1
                m_zukeiTmp = basZumen.mcolZukeis(i)
                If m_zukeiTmp.intType = 44 Then    '範囲選択枠追加データは削除
                    basZumen.mcolZukeis.Remove(i)
                    m_zukeiTmp = Nothing
                Else
                    If m_zukeiTmp.blnSelect = True Then
                        m_zukeiTmp.blnSelect = False
                    End If
                End If
                m_zukeiTmp = Nothing
            Next
            '-------------------------------------
            basZumen.mcintRangeMode = 0
            ' Resets cmdMoveZukeiAll from index 0 through GetUpperBound(0) - 1 to gray (224, 224,
            ' 224).
            For i = 0 To cmdMoveZukeiAll.GetUpperBound(0) - 1
                cmdMoveZukeiAll(i).BackColor = Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
            Next

            Call basZumen.ChangeMode(0)
            Call leadMain(intZumenID).ForceRepaint()

            Exit Sub
        End If
        '----------
        intOutZukeiID = 0

        diaCopyMsg.lblStatic.Text = "確認申請用プラン図から図形をコピーします。" & vbNewLine & "よろしいですか？"
        ' Cancel disposes the dialog and only resets the mode and repaints, leaving the shapes
        ' untouched.
        If diaCopyMsg.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            diaCopyMsg.Dispose()
            Call basZumen.ChangeMode(0)
            Call leadMain(intZumenID).ForceRepaint()
            Exit Sub
        End If

        ' UndoFileSet is called before the collection is replaced.
        Call basZumen.UndoFileSet()
        ' The dialog's mintComment choice applies only to this ReadZukeiData call; the switch is
        ' put back to 0 straight after it.
        basZumen.gintCommentCopySw = diaCopyMsg.mintComment
        ' The drawing number comes from column 0 of the flexZumen row for this drawing.
        Call basZumen.ReadZukeiData(CShort(flexZumen.Item(0, intZumenID).Value), 1, _
                                    True, basZumen.mcolZukeis)
        basZumen.gintCommentCopySw = 0
        diaCopyMsg.Dispose()

        For Each m_zukeiTmp In basZumen.mcolZukeis
            If m_zukeiTmp.intType = 53 Then
                lngVentSize = m_zukeiTmp.lngValue7
                ' Among type 53 shapes, a lngValue7 of 24 becomes 25; every other value is left
                ' alone.
                If lngVentSize = 24 Then m_zukeiTmp.lngValue7 = 25
            End If
        Next
        '-----2007/09/10追加
        intMax = 0
        ' This starting value is always overwritten or ignored, because the result is intMax,
        ' which starts at 0, so with no type 46 shape mlngGroopNo3 becomes 0.
        lngFrom = basZumen.mlngGroopNo3
        For Each m_zukeiTmp In basZumen.mcolZukeis
            If m_zukeiTmp.intType = 46 Then
                ' Assigning the quotient to an Integer rounds to the nearest whole number with
                ' halves going to even, e.g. 1250 gives 12 and 1350 gives 14.
                lngFrom = m_zukeiTmp.lngValue8 / 100
                If intMax < lngFrom Then intMax = lngFrom
            End If
        Next
        basZumen.mlngGroopNo3 = intMax
        '----------
        For Each m_zukeiTmp In basZumen.mcolZukeis
            ' Only the first type 14, 15 or 16 shape whose lngValue8 differs from the current
            ' gintSymbolVentSizePer changes the symbol size code and percentage; if none differs,
            ' both stay as they were.
            If m_zukeiTmp.intType = 14 Or m_zukeiTmp.intType = 15 Or m_zukeiTmp.intType = 16 Then
                If m_zukeiTmp.lngValue8 <> basZumen.gintSymbolVentSizePer Then
                    basZumen.gintSymbolVentSizeCode = m_zukeiTmp.lngValue7
                    basZumen.gintSymbolVentSizePer = m_zukeiTmp.lngValue8
                    Exit For
                End If
            End If
        Next

        j = 0
        ' The loop runs over cboVentSize but compares lstVentSize, so the two lists are treated as
        ' parallel; with no match the combo falls back to index 2.
        For i = 0 To cboVentSize.Items.Count - 1
            If lstVentSize.Items(i) = basZumen.gintSymbolVentSizePer Then

                cboVentSize.SelectedIndex = i
                j = 1
                Exit For
            End If
        Next
        If j = 0 Then
            cboVentSize.SelectedIndex = 2
        End If
        Call basZumen.SetHanreiKigouDisp()
        Call basZumen.ChangeMode(0)
        Call leadMain(intZumenID).ForceRepaint()
    End Sub
    ''' <summary>
    ''' Deletes all shapes except those kept by type or group, then recomputes the group counters
    ''' and the legend flag from what remains.
    ''' </summary>
    Private Sub cmdDeleteZukeiAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeleteZukeiAll_1.Click
        Dim j As Short
        Dim intZumenID As Short
        Dim i As Short
        Dim lngSize As Integer
        Dim lngFrom As Integer
        Dim lngTo As Integer
        Dim m_zukeiTmp As Zukei
        Dim bcolor As System.Drawing.Color
        Dim intNo As Short

        intZumenID = basFanPlanning.L_W.ZumenID - 1
        '----図面範囲選択後は解除
        If basZumen.mcintRangeMode = 1 Then
            basZumen.mcintRangeMode = 0
            For i = basZumen.mcolZukeis.Count To 1 Step -1
                m_zukeiTmp = basZumen.mcolZukeis(i)
                If m_zukeiTmp.intType = 44 Then    '範囲選択枠追加データは削除
                    basZumen.mcolZukeis.Remove(i)
                    m_zukeiTmp = Nothing
                Else
                    If m_zukeiTmp.blnSelect = True Then
                        m_zukeiTmp.blnSelect = False
                    End If
                End If
                m_zukeiTmp = Nothing
            Next
            '-------------------------------------
            basZumen.mcintRangeMode = 0
            For j = 0 To cmdMoveZukeiAll.GetUpperBound(0) - 1
                cmdMoveZukeiAll(j).BackColor = Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
            Next

            Call basZumen.ChangeMode(0)
            Call leadMain(intZumenID).ForceRepaint()
            Exit Sub
        End If
        '----------
        If MsgBox("全図形を削除します。" & vbNewLine & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then Exit Sub
        ' UndoFileSet is called before anything is removed.
        Call basZumen.UndoFileSet()
        intNo = 1
        ' Count is fixed when the loop starts, so each pass looks at one original item: a kept
        ' item moves intNo forward, and a removed one lets the next item slide into intNo. For
        ' example, with [type 4, plain, group 500]: the first is kept (intNo 2), the second is
        ' removed and the third moves to 2, then the third is kept.
        For i = 1 To basZumen.mcolZukeis.Count
            m_zukeiTmp = basZumen.mcolZukeis(intNo)
            If m_zukeiTmp.intType = 4 Then   '送り
                intNo = intNo + 1
            ElseIf m_zukeiTmp.lngGroopNo = 500 Then '断熱
                intNo = intNo + 1
            ElseIf m_zukeiTmp.lngGroopNo = 1000 Then '見え掛り
                intNo = intNo + 1
            ElseIf m_zukeiTmp.lngGroopNo = 2000 Then '凡例防火区画
                intNo = intNo + 1
            Else
                basZumen.mcolZukeis.Remove(intNo)
            End If
        Next
        lngSize = 0

        lngFrom = 0
        For Each m_zukeiTmp In basZumen.mcolZukeis
            If m_zukeiTmp.intType = 46 Then
                ' Same rounding as in the copy handler; mlngGroopNo3 ends up as the largest type
                ' 46 lngValue8/100, or 0 if none is left.
                lngFrom = m_zukeiTmp.lngValue8 / 100
                If lngSize < lngFrom Then lngSize = lngFrom
            End If
        Next
        basZumen.mlngGroopNo3 = lngSize

        lngTo = 0
        For Each m_zukeiTmp In basZumen.mcolZukeis
            If m_zukeiTmp.intType = 53 Then
                ' The same maximum, taken over type 53 shapes, becomes mlngAreaGroopNo.
                lngFrom = m_zukeiTmp.lngValue8 / 100
                If lngTo < lngFrom Then lngTo = lngFrom
            End If
        Next
        basZumen.mlngAreaGroopNo = lngTo

        basZumen.MintLabelON = 0
        For i = 1 To basZumen.mcolZukeis.Count
            m_zukeiTmp = basZumen.mcolZukeis(i)
            ' And binds tighter than Or, so the test is (0 < group < 400) or group >= 800; the
            ' first match sets MintLabelON to 1 and ends the search.
            If m_zukeiTmp.lngGroopNo > 0 And m_zukeiTmp.lngGroopNo < 400 Or _
                                     m_zukeiTmp.lngGroopNo >= 800 Then
                basZumen.MintLabelON = 1
                Exit For
            End If
            m_zukeiTmp = Nothing
        Next

        ' The legend is redrawn only when PlanNo is below 50.
        If basFanPlanning.L_W.PlanNo < 50 Then
            basZumen.SetHanreiKigouDisp()
        End If

        Call basZumen.ChangeMode(0)
        Call leadMain(intZumenID).ForceRepaint()
    End Sub
#End Region
    ''' <summary>
    ''' Lets the user pick an image file, copies it into the Pic folder under the work folder for
    ''' this KanriNo, pastes it through picture slot 0, then reloads the three slots with the images
    ''' they held before.
    ''' </summary>
    Private Sub cmdFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFileOpen_0.Click
        Dim strFileName1 As String
        Dim intZumenID As Short
        Dim blnReturn As Boolean
        Dim strDataFolder As String
        Dim strImageFile() As String
        ReDim strImageFile(3)
        Dim strFileName2 As String

        intZumenID = basFanPlanning.L_W.ZumenID - 1
        blnReturn = False
        strDataFolder = gIni.strWorkFolder & "\" & Trim(basFanPlanning.L_W.KanriNo) & "\" & "Pic"

        With OpenFileDialog1
            .CheckPathExists = True
            .ShowReadOnly = False
            .RestoreDirectory = False   '/ 2013/06/25 作成時のdirectoryに戻る不具合を修正
            '---2006/05/12追加
            .Filter = "画像ﾌｧｲﾙ（*.bmp;*.jpg;*.jpeg;*.tif)|*.bmp;*.jpg;*.jpeg;*.tif"
            ' Error handling is suspended here so a bad initial folder or a failing dialog yields
            ' blnReturn False instead of an exception.
            On Error Resume Next
            .InitialDirectory = gIni.strPictWebFolder
            On Error GoTo 0
            On Error Resume Next
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtFileName.Text = .FileName
                txtFileName.SelectionStart = Len(txtFileName.Text)
                blnReturn = True
            Else
                blnReturn = False
            End If
        End With
        ' With RestoreDirectory False, the dialog may change the current folder, so both drive and
        ' folder are set back to the application folder.
        ChDrive(My.Application.Info.DirectoryPath)
        ChDir(My.Application.Info.DirectoryPath)

        If blnReturn = True Then
            strFileName1 = basCommon.GetFileName(Trim(txtFileName.Text))
            ' The Tag paths of all three slots are saved so the slots can be restored once the
            ' paste is done.
            strImageFile(0) = leadPicturePaste(0).Tag
            strImageFile(1) = leadPicturePaste(1).Tag
            strImageFile(2) = leadPicturePaste(2).Tag

            On Error Resume Next
            If My.Computer.FileSystem.DirectoryExists(strDataFolder) = False Then
                Call My.Computer.FileSystem.CreateDirectory(strDataFolder)
            End If
            strFileName2 = strDataFolder & "\" & strFileName1
            On Error Resume Next
            ' An existing target is overwritten; error 70 from the copy is cleared, so it does not
            ' stop the paste below.
            FileCopy(Trim(txtFileName.Text), strFileName2)
            If Err.Number = 70 Then
                Err.Clear()
            End If

            '-----
            leadPicturePaste(0).Load(strFileName2, 24, 1, 1)
            leadPicturePaste(0).Tag = strFileName2
            ' The paste runs only if no error is still pending; errors left from earlier in this
            ' block also stop it.
            If Err.Number = 0 Then
                Call UndoFileSet()
                ' The paste happens through slot 0's click handler while slot 0 holds the new
                ' file, after UndoFileSet.
                Call leadPicturePaste_ClickEvent(leadPicturePaste_0, New System.EventArgs())
            End If
            ' Slots 1 and 2 are emptied before all three get their saved images back, so the new
            ' image does not stay in slot 0.
            leadPicturePaste(1).Load("", 24, 1, 1)
            leadPicturePaste(1).Tag = ""

            leadPicturePaste(2).Load("", 24, 1, 1)
            leadPicturePaste(2).Tag = ""

            leadPicturePaste(0).Load(strImageFile(0), 24, 1, 1)
            leadPicturePaste(0).Tag = strImageFile(0)
            leadPicturePaste(1).Load(strImageFile(1), 24, 1, 1)
            leadPicturePaste(1).Tag = strImageFile(1)

            leadPicturePaste(2).Load(strImageFile(2), 24, 1, 1)
            leadPicturePaste(2).Tag = strImageFile(2)
            On Error GoTo 0

            ' The next image folder is taken from the folder of the chosen original, not from the
            ' Pic copy.
            gIni.strImageFolder = basCommon.GetFilePath(Trim(txtFileName.Text))  '*****20060131
        End If
        On Error Resume Next
        flexRoomEdit2.Focus()
        On Error GoTo 0

    End Sub
    '-----------------------------------------------------------------------------------
    '    処理概要  :  凡例挿入
    '    備考      :  2006/04/09  脱衣室変更対応
    '---------------------------------------------------------------------- ------------
    Private Sub cmdLabelPaste_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdLabelPaste_1.Click, cmdLabelPaste_2.Click
        Dim intLabelMode As Short
        Dim intZumenID As Short
        Dim m_zukeiTmp As Zukei
        Dim i As Short
        Dim dr As System.Windows.Forms.DialogResult
        Dim intHoldVentSize As Short
        Dim j As Short
        Dim bcolor As System.Drawing.Color

        intZumenID = basFanPlanning.L_W.ZumenID - 1
        Select Case CStr(Sender.name)
            Case "cmdLabelPaste_1"
                intLabelMode = 1
            Case "cmdLabelPaste_2"
                intLabelMode = 2
        End Select

        '----図面範囲選択後は解除
        If basZumen.mcintRangeMode = 1 Then
            basZumen.mcintRangeMode = 0
            For j = basZumen.mcolZukeis.Count To 1 Step -1
                m_zukeiTmp = basZumen.mcolZukeis(j)
                If m_zukeiTmp.intType = 44 Then    '範囲選択枠追加データは削除
                    basZumen.mcolZukeis.Remove(j)
                    m_zukeiTmp = Nothing
                Else
                    If m_zukeiTmp.blnSelect = True Then
                        m_zukeiTmp.blnSelect = False
                    End If
                End If
                m_zukeiTmp = Nothing
            Next
            '-------------------------------------
            basZumen.mcintRangeMode = 0
            For j = 0 To cmdMoveZukeiAll.GetUpperBound(0) - 1
                cmdMoveZukeiAll(j).BackColor = Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
            Next

            Call basZumen.ChangeMode(0)
            Call leadMain(intZumenID).ForceRepaint()
            Exit Sub
        End If
        '------
        If intLabelMode = 2 And basFanPlanning.L_W.ZumenID = 1 Then
        Else

            If basFanPlanning.L_W.PlanNo < 50 Then
                If flexRoomEdit2.Rows.Count = 1 Then Exit Sub
            Else
                If flexDuctBuzaiEdit2.Rows.Count = 1 Then Exit Sub
            End If
        End If
        '--2006/04/09追加
        If intLabelMode = 1 Then
            '-----
            mintLabelTextIndex = intLabelMode
            ' Clicking again while mode 6 is active sets drawing mode 0.
            If mintCurrentMode <> 6 Then
                Call basZumen.ChangeMode(6)
            Else
                Call basZumen.ChangeMode(0)
            End If
        Else

            '--------------------
            intHoldVentSize = gIni.intScaleType
            ' The drawing is zoomed with toolbar button 1 before the legend dialog opens.
            Call ZoomAlign(tlbMain.Items(1))
            '-----2006/07/13追加
            If basFanPlanning.L_W.PlanNo < 50 Then
                dr = frmSymbolLabel.ShowDialog()
                '------
                If dr = System.Windows.Forms.DialogResult.Cancel Then
                    frmSymbolLabel.Dispose()
                    Call leadMain(intZumenID).ForceRepaint()
                Else
                    frmSymbolLabel.Dispose()
                    Call basZumen.ChangeMode(0)
                    Call leadMain(intZumenID).ForceRepaint()
                End If
            Else
                dr = frmSymbolLabelDuct.ShowDialog()
                '------
                If dr = System.Windows.Forms.DialogResult.Cancel Then
                    frmSymbolLabelDuct.Dispose()
                    Call leadMain(intZumenID).ForceRepaint()
                Else
                    frmSymbolLabelDuct.Dispose()
                    Call basZumen.ChangeMode(0)
                    Call leadMain(intZumenID).ForceRepaint()
                End If

                '-----220812追加
                If gintHanreiBunri = 1 Then '分割する
                    panHanreiDisp.Enabled = True     '*20080221
                Else
                    panHanreiDisp.Enabled = False     '*20080221
                End If
            End If
            '--------------------
            Call flexRoomEdit2_RowColChange(flexRoomEdit2, New System.EventArgs())
            ' If the scale type was 1 before the dialog, the button the zoom above left checked is
            ' cleared, type 1 is restored, button 0 is checked and that scale is applied again;
            ' for any other held type, the zoom from before the dialog is not restored.
            If intHoldVentSize = 1 Then
                CType(tlbMain.Items(gIni.intScaleType - 1), ToolStripButton).Checked = False  '縮尺を全体へ
                gIni.intScaleType = intHoldVentSize
                CType(tlbMain.Items(gIni.intScaleType - 1), ToolStripButton).Checked = True  '縮尺を全体へ
                Call basZumen.ZoomAlign(tlbMain.Items(gIni.intScaleType - 1))    '縮尺
            End If

            Call basZumen.SetHanreiKigouDisp()
            basZumen.MintLabelON = 0
            For i = 1 To basZumen.mcolZukeis.Count
                m_zukeiTmp = basZumen.mcolZukeis(i)
                ' Same rule as in the delete handler: a group between 1 and 399, or 800 and above,
                ' turns MintLabelON on.
                If m_zukeiTmp.lngGroopNo > 0 And m_zukeiTmp.lngGroopNo < 400 Or _
                                                 m_zukeiTmp.lngGroopNo >= 800 Then
                    basZumen.MintLabelON = 1
                    Exit For
                End If
                m_zukeiTmp = Nothing
            Next
            Call leadMain(intZumenID).ForceRepaint()
        End If
    End Sub
End Class
