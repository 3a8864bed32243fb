' Handles the plan screen's phase buttons, printing, clearing figures, loading pasted pictures and
' checking that fan item numbers match the block symbols on the plan. cmdNext_Click turns the
' clicked button into an index for ChangePhase. ChangePhase saves through UpdateZukeiData or the
' page-out routines, sets L_W.PhaseNo and calls LinkExe. If LinkExe succeeds, the form is closed;
' otherwise PhaseNo goes back to 12 and the database is reopened with OpenKenDB. Every query
' shares gcmd and gdbRD, so each reader is closed before the next command runs.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Returns True when fan counts in flexRoomEdit1 match the block symbols on the plan, or when
	''' the grid has only its header row. Expected counts come from tblHinban into flexChk_0 and
	''' placed symbols from tblZukei into flexChk_1. Rows with the same item number and type are
	''' merged, then each symbol subtracts one. Example: two type-1 rooms with daisu 2 and 1 merge
	''' to 3; three symbols bring it to 0 and give True, two symbols leave 1 and give False.
	''' </summary>
	Private Function chkSymbol_Hinban() As Boolean
		Dim i As Short
        Dim j As Short
        Dim strHinban As String
        Dim intCount As Short
        Dim intKikiType As Short
        Dim intFanKosu As Short
        Dim intFanKosuTotal As Short
        Dim intCount2 As Short

        chkSymbol_Hinban = False

        intFanKosu = 1
        If flexRoomEdit1.Rows.Count = 1 Then
            chkSymbol_Hinban = True
            Exit Function
        End If

        ' Row i of flexChk_0 matches row i of flexRoomEdit1 because exactly one row is added for
        ' each room row.
        flexChk_0.Rows.Count = 1
        flexChk_0.Cols.Count = 7

        For i = 1 To flexRoomEdit1.Rows.Count - 1
            strHinban = VB.Trim(CStr(flexRoomEdit1.Item(i, 29)))
            If flexRoomEdit1.Item(i, 11) = True Then
                intKikiType = 1
            Else
                intKikiType = 0
            End If

            ' Defaults to 0 when tblHinban has no matching row; if several rows match, the last
            ' one read wins.
            intFanKosu = 0

            gcmd.CommandText = "select * from tblHinban " & _
                                " WHERE RoomID=" & CLngSafty(flexRoomEdit1.Item(i, 22)) & _
                                " AND RoomIDSub=" & CIntSafty(flexRoomEdit1.Item(i, 23)) & _
                                " AND KikiType=" & intKikiType & _
                                " order by RoomID,RoomIDSub"
            gdbRD = gcmd.ExecuteReader()
            Do While gdbRD.Read
                intFanKosu = CShort(gdbRD("daisu"))
            Loop
            gdbRD.Close()


            'おなじ機器タイプでブロック機器を含めない品番
            flexChk_0.Rows.Count = flexChk_0.Rows.Count + 1
            flexChk_0.Item(i, 0) = CIntSafty(flexRoomEdit1.Item(i, 18))
            flexChk_0.Item(i, 1) = CIntSafty(flexRoomEdit1.Item(i, 22))
            flexChk_0.Item(i, 2) = CIntSafty(flexRoomEdit1.Item(i, 23))

            strHinban = GetHinban_P(strHinban)

            flexChk_0.Item(i, 3) = strHinban
            flexChk_0.Item(i, 4) = intFanKosu   '元のファン桁設定
            ' Stored as 1 or 2 so it can be compared directly with the tblZukei KikiType values 1
            ' and 2 read below.
            flexChk_0.Item(i, 5) = intKikiType + 1
            ' Column 4 keeps the original count, while column 6 is the working count that is
            ' merged and then decremented.
            flexChk_0.Item(i, 6) = intFanKosu
        Next i

        'プラン図のブロックシンボルをカウントする
        flexChk_1.Rows.Count = 1
        flexChk_1.Cols.Count = 7

        ' Only figures on plan type 1 that are tied to a room and have equipment type 1 or 2 are
        ' counted as placed symbols.
        gcmd.CommandText = "select * from tblZukei" & _
                        " WHERE ZumenID=" & L_W.ZumenID & _
                        " AND ZumenType=1" & _
                        " AND RoomID>0 AND (KikiType=1 or KikiType=2)"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read
            flexChk_1.Rows.Count = flexChk_1.Rows.Count + 1
            intCount = flexChk_1.Rows.Count - 1

            flexChk_1.Item(intCount, 0) = gdbRD("Hinban").ToString
            flexChk_1.Item(intCount, 1) = gdbRD("RoomID").ToString
            flexChk_1.Item(intCount, 2) = gdbRD("RoomIDSub").ToString
            flexChk_1.Item(intCount, 3) = CLngSafty(gdbRD("KikiType").ToString)
            flexChk_1.Item(intCount, 4) = gdbRD("Kigou").ToString
            flexChk_1.Item(intCount, 5) = 0
        Loop
        gdbRD.Close()

        ' With room rows present but no placed symbols at all, the check fails.
        If flexChk_1.Rows.Count = 1 Then
            chkSymbol_Hinban = False
            Exit Function
        End If

        intCount = 0
        intCount2 = 0
        For i = 1 To flexChk_0.Rows.Count - 2 'データ入力中のブランク行を差し引く（DBEdit29において）
            strHinban = CStr(flexChk_0.Item(i, 3))
            If Not VB.Trim(strHinban) = "" Then
                ' Later duplicates are blanked so that the symbol pass below only finds the merged
                ' first row. This pass must therefore run before the decrement pass.
                For j = i + 1 To flexChk_0.Rows.Count - 1
                    ' A match needs both the same item number and the same equipment type; the
                    ' same item number under another type is kept separate.
                    If strHinban = flexChk_0.Item(j, 3) Then
                        If flexChk_0.Item(i, 5) = flexChk_0.Item(j, 5) Then
                            intFanKosuTotal = CIntSafty(flexChk_0.Item(i, 6))
                            intCount2 = intFanKosuTotal + CIntSafty(flexChk_0.Item(j, 6))
                            flexChk_0.Item(i, 6) = intCount2
                            flexChk_0.Item(j, 3) = "" '同じアイテムを削除(2005.02.28) ただしファン桁その場所のみ
                            flexChk_0.Item(j, 6) = 0
                        End If
                    End If
                Next
            End If
        Next

        intCount = 0
        intCount2 = 0
        intFanKosuTotal = 0
        'プラン図のブロックシンボルより品番が削除されているか、
        For i = 1 To flexChk_1.Rows.Count - 1
            strHinban = CStr(flexChk_1.Item(i, 0))
            ' Symbols without an item number are ignored and never reduce any count.
            If strHinban = "" Then
            Else

                intKikiType = flexChk_1.Item(i, 3)
                intCount = flexChk_1.Item(i, 1)
                intCount2 = flexChk_1.Item(i, 2)

                For j = 1 To flexChk_0.Rows.Count - 1
                    If strHinban = flexChk_0.Item(j, 3) Then
                        If intKikiType = flexChk_0.Item(j, 5) Then
                            ' Only the first matching row is decremented. An extra symbol can push
                            ' the count below zero, and that also makes the check fail.
                            flexChk_0.Item(j, 6) = CIntSafty(flexChk_0.Item(j, 6)) - 1
                            Exit For
                        End If
                    End If
                Next
            End If
        Next i

        intCount = 0
        For i = 1 To flexChk_0.Rows.Count - 1
            ' A nonzero count, positive or negative, converts to True here, so any surplus or
            ' shortage fails the check.
            If CIntSafty(flexChk_0.Item(i, 6)) Then
                intCount = 1
                Exit For
            End If
        Next i

        If intCount = 1 Then
            chkSymbol_Hinban = False
        Else
            chkSymbol_Hinban = True
        End If

    End Function

	''' <summary>
	''' Index selects the action: 0 prints, 1 saves, 2 goes back and 3 moves forward. blnUnload is
	''' set only when LinkExe succeeds, which tells the caller to close the form.
	''' </summary>
	Private Sub ChangePhase(ByRef Index As Short, ByRef blnUnload As Boolean)
		Dim intPage As Short
        Dim intP As Short
        Dim intMsg As Integer
        Dim strPrtType As String

        Select Case Index
            Case 0
                ' Printing asks first, with No as the default button.
                intMsg = MsgBox("図面を印刷します。" & vbCrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title)
                If intMsg = MsgBoxResult.No Then Exit Sub

                '印刷
                strPrtType = "PRINTER"
                intPage = 1
                Call PrintZumen(strPrtType, intPage)

            Case 1
                intPage = 1
                Call UpdateZukeiData(intPage)

            Case 2 '戻る

                intPage = 1
                ' Going back is abandoned if saving the figures fails.
                If UpdateZukeiData(intPage) = False Then
                    Exit Sub
                End If

                '↓(2013.02.15)tblZukeiに置かれている図形をコレクションし直す
                For intP = 1 To mcolZukeis.Count
                    mcolZukeis.Remove(1)
                Next intP
                For intP = 1 To mcolZukeisDuctPlan.Count
                    mcolZukeisDuctPlan.Remove(1)
                Next

                ' For plans above 50, the target phase is picked from the menu buttons: 11 if
                ' button 53 is enabled, else 10 if button 52 is, else 9.
                If L_W.PlanNo > 50 Then     'Ph10用のとき
                    L_W.ZumenID = 1
                    If tlsMenuBtn53.Enabled = True Then
                        L_W.PhaseNo = 11
                    ElseIf tlsMenuBtn52.Enabled = True Then
                        L_W.PhaseNo = 10
                    Else
                        L_W.PhaseNo = 9
                    End If

                    If LinkExe() = True Then
                        blnUnload = True
                        Exit Sub
                    End If
                    ' Reached only when LinkExe did not succeed; this phase stays open as 12 with
                    ' its database path restored.
                    L_W.PhaseNo = 12
                    'DBパスを再設定
                    Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
                Else
                    L_W.ZumenID = 1
                    L_W.PhaseNo = 7
                    If LinkExe() = True Then
                        blnUnload = True
                        Exit Sub
                    End If

                    L_W.PhaseNo = 12
                    'DBパスを再設定
                    Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)

                End If


            Case 3 'Next

                ' Both page-out steps must succeed, in this order, before moving forward.
                If ProcessPageOutEdit1() = False Then
                    Exit Sub
                End If

                If ProcessPageOutPh09() = False Then
                    Exit Sub
                End If

                L_W.ZumenID = 1

                Dim intNothing As Short
                Dim strMsg1 As String
                Dim intAnswer As Short
                intNothing = 0
                strMsg1 = ""
                intAnswer = 0

                gcmd.CommandText = "select * from tblPhase"
                gdbRD = gcmd.ExecuteReader()
                ' With no tblPhase row, intNothing stays 0 and the normal question is asked.
                If Not gdbRD.HasRows Then
                Else
                    gdbRD.Read()
                    intNothing = CIntSafty(gdbRD("mcintPhaseEdit2").ToString)
                End If
                gdbRD.Close()


                ' A stored 1 skips the question and goes straight to phase 13. A stored 9 asks
                ' with No as the default and explains the previous choice.
                If intNothing = 1 Then
                    intAnswer = 0
                Else

                    strMsg1 = "客先用プラン図を作成しますか？"
                    '以下を追加（2014.08.05）
                    If intNothing = 9 Then  '前回の設定で図面を作成しないボタンを押されたときの処理
                        strMsg1 = strMsg1 & vbCrLf & "※ 前回の設定では「客先用プラン図を作成しない」設定になっています。" & vbCrLf & _
                                            "　　「はい」にすると「作成する」に変更されます。"
                        intMsg = MsgBox(strMsg1, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title)

                        If intMsg = MsgBoxResult.No Then 'いいえボタンを押されたとき
                            intAnswer = 9 '図面作成しない
                        Else                              'はいボタンを押されたとき
                            intAnswer = 0 '図面作成する
                        End If

                    Else
                        intMsg = MsgBox(strMsg1, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Application.Info.Title)
                        If intMsg = MsgBoxResult.No Then 'いいえボタンを押されたとき
                            intAnswer = 9 '図面作成しない
                        Else                              'はいボタンを押されたとき
                            intAnswer = 0 '図面作成する
                        End If

                    End If
                End If

                ' The update has no WHERE clause, so every tblPhase row is set to 9; answering Yes
                ' writes nothing.
                If intAnswer = 9 Then
                    gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = " & intAnswer
                    gcmd.ExecuteNonQuery()

                    L_W.PhaseNo = 14 'ファン図を作成しない場合
                Else
                    L_W.PhaseNo = 13 'ファン図を作成する場合
                End If

                If LinkExe() = True Then
                    blnUnload = True
                    Exit Sub
                End If
                L_W.PhaseNo = 12
                'DBパスを再設定
                Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)


        End Select

    End Sub

    ''' <summary>
    ''' 背景表示処理
    ''' </summary>
    Private Sub chkBackground_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkBackground.CheckStateChanged
        Dim Index As Short
        ' ZumenID is 1-based and leadMain is 0-based, so ZumenID 1 repaints leadMain(0).
        Index = L_W.ZumenID - 1

        leadMain(Index).ForceRepaint()

    End Sub
	''' <summary>
	''' フェーズオブジェクトの次へボタン処理(Phase)
	''' </summary>
	Private Sub cmdNext_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click, cmdExit.Click
        Dim Index As Short
        Dim blnUnload As Boolean
        ' The two buttons share this handler: cmdExit goes back (2) and any other sender moves
        ' forward (3).
        If Sender.name = "cmdExit" Then
            Index = 2
        Else
            Index = 3
        End If

        Me.Cursor = Cursors.WaitCursor
        Call ChangePhase(Index, blnUnload)
        Me.Cursor = Cursors.Default

        If blnUnload Then
            Me.Close()
        Else
        End If
    End Sub
    ''' <summary>
    ''' In range mode, the click cancels the range selection instead of deleting. Otherwise it
    ''' deletes after a confirmation and recomputes the group counters and the label flag from the
    ''' figures that remain.
    ''' </summary>
    Private Sub cmdDeleteZukeiAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDeleteZukeiAll.Click
        Dim Index As Short
        Dim J As Zukei
        Dim I As Short
        Dim K As Short
        Dim L As Short
		Dim intGroopNoSub3 As Integer
        Dim intGroopNo3_t1 As Integer
        Dim intGroopNoSub3_t1 As Integer
		Index = L_W.ZumenID - 1

		If mcintRangeMode = 1 Then
            mcintRangeMode = 0
            ' Walks backwards so that removing an item does not shift items still to be visited.
            ' Type 44 figures are removed and the others are deselected.
            For I = mcolZukeis.Count To 1 Step -1
                J = CType(mcolZukeis.Item(I), Zukei)
                If J.intType = 44 Then
                    mcolZukeis.Remove(I)
                    J = Nothing
                Else
                    If J.blnSelect Then J.blnSelect = False
                End If
                J = Nothing
            Next I
			mcintRangeMode = 0
			K = 0
			Call ChangeMode(K)
			leadMain(Index).ForceRepaint()
		Else
			If MsgBox("全図形を削除します。" & vbCrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, My.Application.Info.Title) = MsgBoxResult.No Then
				Exit Sub
            End If

            ' The undo file is written before anything is removed, so the deletion can be undone.
            Call UndoFileSet()

			'スペース未設定（図形形状以外をコレクションから削除する）
			L = 1
			' Figures of type 4 or in groups 500, 1000 or 2000 are kept. L moves forward only when
			' a figure is kept, because Remove(L) shifts the next figure into position L; the loop
			' runs once per original item.
			For I = 1 To mcolZukeis.Count
                J = CType(mcolZukeis.Item(L), Zukei)
                If J.intType = 4 Then
                    L = CShort(L + 1)
                ElseIf J.lngGroopNo = 500 Then
                    L = CShort(L + 1)
                ElseIf J.lngGroopNo = 1000 Then
                    L = CShort(L + 1)
                ElseIf J.lngGroopNo = 2000 Then
                    L = CShort(L + 1)
                Else
                    mcolZukeis.Remove(L)
                End If
            Next I

            intGroopNo3_t1 = 0
            intGroopNoSub3_t1 = 0

            '↓以下をツールチップ用に追加（2021.02.08）
            For Each J In mcolZukeis
                If J.intType = 46 Then '二次側ダクト
                    intGroopNoSub3 = CInt(J.lngValue8 / 100)
                    If intGroopNo3_t1 < intGroopNoSub3 Then
                        intGroopNo3_t1 = intGroopNoSub3
                    End If
                End If
            Next
            mlngGroopNo3 = intGroopNo3_t1
            '↓以下をツールチップ用に追加（2021.02.08）
            For Each J In mcolZukeis
                If J.intType = 53 Then 'プレ空調区間
                    intGroopNoSub3 = CInt(J.lngValue8 / 100)
                    If intGroopNoSub3_t1 < intGroopNoSub3 Then
                        intGroopNoSub3_t1 = intGroopNoSub3
                    End If
                End If
            Next
            mlngAreaGroopNo = intGroopNoSub3_t1

            MintLabelON = 0
            For I = 1 To mcolZukeis.Count
                J = CType(mcolZukeis.Item(I), Zukei)
                ' And binds tighter than Or, so the flag is set for groups 1 to 399 or from 800
                ' upward. A kept group 1000 or 2000 figure sets it, but group 500 does not.
                If J.lngGroopNo > 0 And J.lngGroopNo < 400 Or J.lngGroopNo >= 800 Then
                    MintLabelON = 1
                    Exit For
                End If
                J = Nothing
            Next I

            '凡例の記号を外に出す
            If L_W.PlanNo < 50 Then
                Call SetHanreiKigouDisp()
            End If

            K = 0
            Call ChangeMode(K)
            leadMain(Index).ForceRepaint()
        End If
    End Sub

    ''' <summary>
    ''' Copies the chosen image into the job's Pic folder under the work folder, loads the copy into
    ''' leadPicturePaste and starts the paste handler.
    ''' </summary>
    Private Sub cmdFileOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFileOpen_0.Click
        Dim strPath As String
        Dim strImageFile As String
        Dim strPicturePath As String
        Dim Index As Short
        Dim blnResult As Boolean

        Index = L_W.ZumenID - 1
        blnResult = False

        strPicturePath = gIni.strWorkFolder & "\" & VB.Trim(L_W.KanriNo) & "\Pic"
        With OpenFileDialog1
            .CheckPathExists = True
            .ShowReadOnly = False
            .RestoreDirectory = False
            .Filter = "画像ﾌｧｲﾙ（*.bmp;*.jpg;*.jpeg;*.tif)|*.bmp;*.jpg;*.jpeg;*.tif"
            ' Errors are ignored from here through the dialog, so a bad initial folder does not
            ' stop the picker from opening.
            On Error Resume Next
            .InitialDirectory = gIni.strPictWebFolder
            On Error GoTo 0
            On Error Resume Next
            'OpenFileDialog1を開く
            If .ShowDialog = System.Windows.Forms.DialogResult.OK Then
                txtFileName.Text = .FileName
                txtFileName.SelectionStart = Len(txtFileName.Text)
                blnResult = True
            Else
                blnResult = False
            End If
        End With

        ' The current drive and folder are reset to the application folder after the dialog,
        ' because RestoreDirectory is False and the dialog may have changed them.
        VB.ChDrive(My.Application.Info.DirectoryPath)
        VB.ChDir(My.Application.Info.DirectoryPath)

        If blnResult = True Then
            'ファイル名を取得する
            strImageFile = GetFileName(VB.Trim(txtFileName.Text))
            ' Errors stay suppressed through the copy and load; Err.Number after the load decides
            ' whether pasting goes ahead.
            On Error Resume Next
            If My.Computer.FileSystem.DirectoryExists(strPicturePath) = False Then
                Call My.Computer.FileSystem.CreateDirectory(strPicturePath)
            End If
            strPath = strPicturePath & "\" & strImageFile
            'ユーザーが指定したファイルをタイムスタンプのファイルフォルダにコピーする．
            FileCopy(VB.Trim(txtFileName.Text), strPath)
            ' Err 70 from the copy is cleared so the load can still decide the result; any other
            ' copy error stays set and blocks the paste.
            If Err.Number = 70 Then Err.Clear()
            '画像を表示する
            leadPicturePaste.Load(strPath, 24, 1, 1)
            ' The Tag keeps the path of the copied file, not the original.
            leadPicturePaste.Tag = strPath
            If Err.Number = 0 Then
                Call UndoFileSet()
                Call leadPicturePaste_ClickEvent(leadPicturePaste, New System.EventArgs())    '配置図記号貼付処理を呼ぶ
            End If
            On Error GoTo 0

            ' The folder the image came from is remembered in the settings.
            gIni.strImageFolder = GetFilePath(VB.Trim(txtFileName.Text))
        End If

        flexRoomEdit1.Focus()
        leadMain(Index).Focus()
    End Sub

End Class
