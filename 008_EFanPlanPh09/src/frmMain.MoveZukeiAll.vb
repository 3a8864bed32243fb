' Handles the two bulk buttons (button 0 scales all symbols, button 1 moves them) as a toggle. A
' click while range mode is on, or while either button shows the highlight colour &HFFFF00, ends
' the mode. Any other click asks for confirmation and then enters mode 63. The highlight colour
' serves as the state that the next click reads, and mcintRangeSW records 1 for scaling and 0 for
' moving.
Partial Public Class frmMain
    '009 の同じフォーム（客先用プラン図編集）もこのファイルをリンクする

	Private Sub cmdMoveZukeiAll_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdMoveZukeiAll_0.Click, cmdMoveZukeiAll_1.Click
        '**************************************************************
        '   処理説明：
        '   全シンボルの拡大／縮小／移動、一括コピー処理
        '   機能：
        '   一括拡大／縮小
        '   一括移動
        '   引数：
        '   なし
        '   戻値：
        '   なし
        '   備考：
        '**************************************************************
		
		Dim intCase As Short
		Dim iIdx As Short
		Dim intCount As Short
		Dim obj_Zukei As Zukei
		Dim strMsg1 As String
		Dim strMsg2 As String
		Dim angle As Short
        Dim w_id As Short
        
        '☆★V04.20 No.7
        w_id = basFanPlanning.L_W.ZumenID - 1

		' Button 0 means scaling and button 1 moving; intCase stays 0 for any other sender.
		Select Case CStr(Sender.name)
			Case "cmdMoveZukeiAll_0"
				intCase = 0
			Case "cmdMoveZukeiAll_1"
				intCase = 1
		End Select

        angle = 0
        ' A highlighted button means a bulk mode is already on, so this click ends it instead of
        ' starting another.
        For intCount = 0 To cmdMoveZukeiAll.GetUpperBound(0) - 1
            If System.Drawing.ColorTranslator.ToOle(cmdMoveZukeiAll(intCount).BackColor) = &HFFFF00 Then
                angle = 1
                Exit For
            End If
        Next


        ' To end the mode, drop the type-44 figures from mcolZukeis, clear the selection of the
        ' rest, set the buttons back to grey, return to mode 0 and repaint the current drawing
        ' (w_id is L_W.ZumenID less one).
        If mcintRangeMode = 1 Or angle = 1 Then
			mcintRangeMode = 0
			'****************************************************
			'V2.3.0.0⑧
			'移動エリアの実線を削除
			For intCount = 1 To mcolZukeis.Count
				obj_Zukei = CType(mcolZukeis(intCount), Zukei)
				If obj_Zukei.intType = 44 Then
					mcolZukeis.Remove((intCount))
					obj_Zukei = Nothing
				Else
					If obj_Zukei.blnSelect = True Then obj_Zukei.blnSelect = False
				End If
				obj_Zukei = Nothing
			Next intCount
			
			mcintRangeMode = 0
            For iIdx = 0 To cmdMoveZukeiAll.GetUpperBound(0) - 1
                cmdMoveZukeiAll(iIdx).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0) '☆★V04.20 No.14
            Next iIdx
            ChangeMode((0))
            leadMain(w_id).ForceRepaint() '☆★V04.20 No.7
        Else
            strMsg1 = "範囲を指定して下さい。" + vbCrLf + "　　指定した範囲内のシンボルを"
            strMsg2 = ""
            Select Case intCase
                Case 0
                    strMsg1 = strMsg1 + "拡大・縮小します。"
                    strMsg2 = "シンボルの拡大・縮小"
                Case 1
                    strMsg1 = strMsg1 + "一括移動します。"
                    strMsg2 = "シンボルの一括移動"
            End Select
            ' Answering No leaves the mode, the buttons and the undo data as they were.
            If MsgBox(strMsg1 + vbCrLf + "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, strMsg2) = vbNo Then
                Exit Sub
            End If

			UndoFileSet()
			
            For iIdx = 0 To cmdMoveZukeiAll.GetUpperBound(0) - 1
                cmdMoveZukeiAll(iIdx).BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0) '☆★V04.20 No.14
            Next iIdx
            Select Case intCase
                Case 0
                    ' The clicked button keeps its highlight until the next click, which then ends
                    ' the mode.
                    mcintRangeSW = 1
                    cmdMoveZukeiAll(intCase).BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFF00) '☆★Ｖ３．０新機能
                Case 1
                    mcintRangeSW = 0
                    cmdMoveZukeiAll(intCase).BackColor = System.Drawing.ColorTranslator.FromOle(&HFFFF00) '☆★Ｖ３．０新機能
            End Select
            ChangeMode((63)) '一括の拡大・縮小、一括移動
        End If
        '   一括移動
    End Sub

End Class
