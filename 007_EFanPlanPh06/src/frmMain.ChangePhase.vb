' Switches the plan-editing form from one processing phase to the next when a phase is chosen from
' the menu. ChangePhase branches on the menu index: one branch recodes type 43 shapes around a
' forced write, and the other two save or output the drawing. Those two then close the database,
' copy its file to a numbered backup, reopen it and set the new phase number. If LinkExe returns
' True, the caller is told to unload the form through blnUnload.
Imports VB = Microsoft.VisualBasic
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
#Region "メニューバーから選択された時の処理（処理フェーズ関連)"

	Private Sub ChangePhase(ByRef Index As Short, ByRef blnUnload As Boolean)

		Select Case Index
			Case 0 'Ｐｈ−３図面用(現在使用されていない）
				Dim objZukei As Zukei
				For	Each objZukei In basZumen.mcolZukeis
					If objZukei.intType = 43 Then
						' Codes are remapped only for the write below, e.g. 13 is stored as 4, and
						' the loop after the write turns 4 back into 13.
						Select Case objZukei.lngValue7 '書き換え種別
							Case 13 : objZukei.lngValue7 = 4
							Case 23 : objZukei.lngValue7 = 22
							Case 14 : objZukei.lngValue7 = 5
							Case 15 : objZukei.lngValue7 = 6
							Case 16 : objZukei.lngValue7 = 7
							Case 17 : objZukei.lngValue7 = 8
							Case 18 : objZukei.lngValue7 = 9
							Case 19 : objZukei.lngValue7 = 10
							Case 20 : objZukei.lngValue7 = 11
							Case 21 : objZukei.lngValue7 = 12
							Case Else
						End Select
					End If
				Next objZukei
				'''    強制的に書込み
				Call UpdateZukeiDataD(0)
				For	Each objZukei In basZumen.mcolZukeis
					If objZukei.intType = 43 Then
						Select Case objZukei.lngValue7 '書き換え種別
							Case 4 : objZukei.lngValue7 = 13
							Case 22 : objZukei.lngValue7 = 23
							Case 5 : objZukei.lngValue7 = 14
							Case 6 : objZukei.lngValue7 = 15
							Case 7 : objZukei.lngValue7 = 16
							Case 8 : objZukei.lngValue7 = 17
							Case 9 : objZukei.lngValue7 = 18
							Case 10 : objZukei.lngValue7 = 19
							Case 11 : objZukei.lngValue7 = 20
							Case 12 : objZukei.lngValue7 = 21
							Case Else
						End Select
					End If
				Next objZukei
			Case 1 'Ｐｈ－３・Ｐｈ−５　（Ｐｈ−３認定申請図面）
				Dim lngNoUse As Short
				Dim lngZukeiCnt As Short
				Call UpdateData ' 変更された図面情報を書き込む
				' The count is taken first because each removal shrinks the collection; removing
				' item 1 that many times empties it.
				lngZukeiCnt = CShort(basZumen.mcolZukeis.Count)
				lngNoUse = 1
				Do While lngNoUse <= lngZukeiCnt
					basZumen.mcolZukeis.Remove(1)
					lngNoUse = lngNoUse + 1
				Loop 
				If gcnDatabase.State = ConnectionState.Open Then
					gcnDatabase.Close()
				End If
				'フェイルセーフの為、ファイルコピーバックアップをとる
				Dim sCopyFile As String
				Dim sBackUpFile As String

				sCopyFile = gIni.strWorkFolder & "\" & VB.Trim(L_W.KanriNo) & "\EFanPlan.mdb"
				' The counter is formatted to three digits, so UndoMDBCnt 7 gives
				' EFanPlan_E007.mdb.
				sBackUpFile = gIni.strWorkFolder & "\" & "EFanPlan_E" & VB.Format(L_W.UndoMDBCnt, "000") & ".mdb"
				On Error Resume Next '途中でデータベースがオープンされている場合、バックアップできない
				My.Computer.FileSystem.CopyFile(sCopyFile, sBackUpFile, True)
				On Error GoTo 0
				' The counter advances even when the copy failed, so backup numbers can have gaps.
				L_W.UndoMDBCnt = L_W.UndoMDBCnt + 1

				Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
				L_W.PhaseNo = 6
				' When LinkExe returns True, phase 6 is kept and the caller is asked to unload
				' through the ByRef flag.
				If LinkExe = True Then
					blnUnload = True
					Exit Sub
				End If
				Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder) '第6.0版で図面情報を変更しているので
				L_W.PhaseNo = 9
				Call OpenMstDB
			Case 2
				' If either page-output step returns False, the method leaves before any backup or
				' phase change.
				If ProcessPageOutPlanning = False Then
					Exit Sub
				End If
				If ProcessPageOutPlanningAll = False Then
					Exit Sub
				End If
				L_W.ZumenID = 1
				If gcnDatabase.State = ConnectionState.Open Then
					gcnDatabase.Close()
				End If
				'フェイルセーフの為、ファイルコピーバックアップをとる
				Dim sCopyFile As String
				Dim sBackUpFile As String
				sCopyFile = gIni.strWorkFolder & "\" & VB.Trim(L_W.KanriNo) & "\EFanPlan.mdb"
				sBackUpFile = gIni.strWorkFolder & "\" & "EFanPlan_E" & VB.Format(L_W.UndoMDBCnt, "000") & ".mdb"
				On Error Resume Next '途中でデータベースがオープンされている場合、バックアップできない
				My.Computer.FileSystem.CopyFile(sCopyFile, sBackUpFile, True)
				On Error GoTo 0
				L_W.UndoMDBCnt = L_W.UndoMDBCnt + 1

				Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
				L_W.PhaseNo = 12
				If LinkExe = True Then
					blnUnload = True
					Exit Sub
				End If
				' This is reached only when LinkExe returns False, replacing phase 12 with phase
				' 9.
				L_W.PhaseNo = 9
				Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder) '第6.0版で図面情報を変更しているので
				Call OpenMstDB
		End Select
	End Sub
#End Region
End Class
