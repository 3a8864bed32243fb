' Keeps the form's grids in step with the shapes in basZumen.mcolZukeis. BuzaiDataDeleteCheck
' lists in flexDelBuzai the IDs from flexSystem and flexPoint that no shape refers to. It then
' deletes the rows for those IDs from flexPoint and flexBuzai. SetHontaiID_Rev reads each
' flexSystem row's block of flexPoint rows, writes the system's configuration ID and face into the
' matching flexBuzai rows, and passes each collected partner to GetAiteBuzai_H. It needs flexPoint
' rows that share an ID to be contiguous, because it stops at the first row with a different ID.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports AxTalsaZa
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' flexDelBuzai ends up with one row per unreferenced ID after its header row; an ID that sits
	''' on several flexPoint rows is listed once for each of those rows.
	''' </summary>
	Private Sub BuzaiDataDeleteCheck()
		
		Dim strColData() As String = New String() {}
		Dim varHontaiNo As Integer
		Dim sntBuzaiID As Short
		Dim sntZumenH As Short
		Dim lngRowsCnt As Integer
		
		Dim sntRows As Short
		
		Dim sntID As Short
		Dim lngWork As Integer
		Dim sntFindRow As Short
		
		Dim sntLoop As Short
		Dim sntRefLoop As Short
		
		Dim objZukei As Zukei
		Dim snt図面ID As Short
		Dim sntCnt As Short
		
		Dim sntExist As Short
		
		Dim strWork As String
		Dim sntBuzaiExist As Short '0:なし 1:あり
		
		
		lngRowsCnt = 0
		sntBuzaiID = 0
		sntZumenH = 0
		sntFindRow = 0
		sntRows = 0
		sntID = 0
		sntLoop = 0
		
		strWork = ""
		
		sntCnt = 0
		snt図面ID = 0
		lngWork = 0
		varHontaiNo = 0
		
		sntBuzaiExist = 0
		sntRefLoop = 0
		
		' Drops every data row and keeps only the header, so each call starts a fresh deletion
		' list.
		flexDelBuzai.Rows.Count = 1
		
		
		
		'機器配置登録で削除対象のデータをチェック
		For sntCnt = 1 To flexSystem.Rows.Count - 1
			
			lngRowsCnt = flexSystem.Item(sntCnt, 9) 'Point_ID
			
			sntBuzaiExist = 0
			
			For Each objZukei In basZumen.mcolZukeis
				
				' The seventh comma-separated field (index 6) is the point ID the shape refers to;
				' under Option Strict Off the comparison below converts between string and number.
				sntExist = basCommon.SplitStringByDelimiter(objZukei.strStrings, strColData, ",") '配列に分解
				
				If strColData(6) = lngRowsCnt Then
					sntBuzaiExist = 1
					Exit For
				End If
				
			Next objZukei
			
			' No shape refers to this ID, so it is queued for deletion.
			If sntBuzaiExist = 0 Then
				flexDelBuzai.Rows.Count = flexDelBuzai.Rows.Count + 1
				flexDelBuzai.Item(flexDelBuzai.Rows.Count - 1, 0) = lngRowsCnt
			End If
			
		Next 
		
		For sntCnt = 1 To flexPoint.Rows.Count - 1
			
			lngRowsCnt = flexPoint.Item(sntCnt, 0) 'ID
			
			sntBuzaiExist = 0
			
			For Each objZukei In basZumen.mcolZukeis
				
				sntExist = basCommon.SplitStringByDelimiter(objZukei.strStrings, strColData, ",") '配列に分解
				
				If strColData(6) = lngRowsCnt Then
					sntBuzaiExist = 1
					Exit For
				End If
				
			Next objZukei
			
			If sntBuzaiExist = 0 Then
				flexDelBuzai.Rows.Count = flexDelBuzai.Rows.Count + 1
				flexDelBuzai.Item(flexDelBuzai.Rows.Count - 1, 0) = lngRowsCnt
			End If
			
		Next 
		
		For sntCnt = 1 To flexDelBuzai.Rows.Count - 1
			
			lngRowsCnt = flexDelBuzai.Item(sntCnt, 0)
			' Gets the first flexPoint row, searching from row 1, whose column 0 holds the ID; -1
			' means there is none.
			sntFindRow = flexPoint.FindRow(CStr(lngRowsCnt), 1, 0, False, True, False)
			
			If sntFindRow <> -1 Then 
				'Point&分岐配列削除
				For sntRefLoop = sntFindRow To flexPoint.Rows.Count - 1
					' The For bound was fixed when the loop began, but RemoveItem shrinks the
					' grid, so this check ends the scan once the index passes the current last
					' row.
					If sntRefLoop > flexPoint.Rows.Count - 1 Then
						Exit For
					End If
					If flexPoint.Item(sntRefLoop, 0) = lngRowsCnt Then
						flexPoint.RemoveItem(sntRefLoop)
						' Stepping back keeps the index on the row that slid up into the removed
						' row's place. For example, if rows 3 and 4 both match, row 3 is removed
						' and the index drops to 2; Next then makes it 3, which now holds the old
						' row 4.
						sntRefLoop = sntRefLoop - 1
					End If
				Next 
			End If
			
			'機器編集で使用する機器配置用配列呼出(削除用)
			sntFindRow = flexBuzai.FindRow(CStr(lngRowsCnt), 1, 2, False, True, False)
			If sntFindRow <> -1 Then
				' Only the first flexBuzai row whose column 2 matches is removed for each listed
				' entry.
				flexBuzai.RemoveItem(sntFindRow)
			End If
			
		Next sntCnt
		
	End Sub
	
	'位置とシステムの相手構成IDを書き戻す(位置からシステム)
	Private Sub SetHontaiID_Rev()
		
		Dim strAiteHontaiNo() As String
		Dim strAiteBuzaiNo() As String
		Dim strAiteFace() As String
		
		Dim strAiteHontaiNoWk As String
		Dim strAiteBuzaiNoWk As String
		Dim strAiteFaceWk As String
		
		Dim sntCnt As Short
		
		strAiteHontaiNoWk = ""
		strAiteBuzaiNoWk = ""
		
		ReDim strAiteHontaiNo(-1)
		ReDim strAiteBuzaiNo(-1)
		
		
		Dim sngMapXold As Short
		Dim sngMapYold As Short
		Dim sntCnt3 As Short
		
		Dim snt機器ID As Short
		Dim snt機器用FirstRow As Short
		Dim snt接続点 As Short
		Dim snt機器接続点 As Short
		
		Dim snt相手機器ID As Short
		Dim snt相手構成ID As Short
		Dim snt相手接続点 As Short
		Dim sng相手フェイス As Short
		
		Dim sntCnt2 As Short
		
		Dim sntLastRow As Short
		
		Dim strWk As String
		Dim sngFace As String
		
		sntCnt2 = 0
		snt機器用FirstRow = 0
		snt接続点 = 0
		snt相手機器ID = 0
		sng相手フェイス = 0
		sntCnt3 = 0
		sngMapXold = 0
		sngFace = ""
		strWk = ""
		sngMapYold = 0
		sntCnt = 0
		snt機器ID = 0
		sntLastRow = 0
		strAiteFaceWk = ""
		ReDim strAiteFace(-1)
		
		
		' Column 8 is the row's own configuration ID, and column 9 is the connection point that
		' keys its flexPoint rows.
		For sntCnt = 1 To flexSystem.Rows.Count - 1
			
			'機器の構成IDを取得
			snt機器ID = flexSystem.Item(sntCnt, 8)
			
			'機器の接続点を取得
			snt接続点 = flexSystem.Item(sntCnt, 9)
			
			'機器用の機器を検索
			snt機器用FirstRow = flexPoint.FindRow(CStr(snt接続点), 1, 0, False, True, False)
			
			'機器を検索した場合
			If snt機器用FirstRow = -1 Then
			Else
				
				strWk = flexPoint.Item(snt機器用FirstRow, 5)
				
				strAiteHontaiNoWk = ""
				strAiteBuzaiNoWk = ""
				strAiteFaceWk = ""
				
				For sntCnt2 = snt機器用FirstRow To flexPoint.Rows.Count - 1
					
					' The scan ends at the first row with a different ID, so only the contiguous
					' block from the first match is read.
					If snt接続点 = flexPoint.Item(sntCnt2, 0) Then
						snt相手機器ID = flexPoint.Item(sntCnt2, 7)
						sng相手フェイス = flexPoint.Item(sntCnt2, 8)
						sngFace = CStr(flexPoint.Item(sntCnt2, 9)) 'Face
						strWk = flexPoint.Item(sntCnt2, 5)
						
						' A row marked "v" whose column 1 is 1 is excluded by setting the partner
						' ID to 9999, unless its column 5 is "SA".
						If flexPoint.Item(sntCnt2, 2) = "v" And flexPoint.Item(sntCnt2, 1) = 1 Then
							If flexPoint.Item(sntCnt2, 5) = "SA" Then
								'何もしない
							Else
								snt相手機器ID = 9999
							End If
						End If
						
						' Partner IDs of zero or below, and the 9999 marker, add nothing to the
						' lists.
						If snt相手機器ID > 0 And snt相手機器ID <> 9999 Then '登録なし以外
							
							'機器配置上の対象相手機器IDのROWを検索
							sntLastRow = flexBuzai.FindRow(CStr(snt相手機器ID), 1, 2, False, True, False)
							
							'機器配置上に相手の接続先があった場合
							If sntLastRow <> -1 Then
								'構造ID書き換え
								flexBuzai.Item(sntLastRow, 1) = snt機器ID
								
								'Face書き換え
								flexBuzai.Item(sntLastRow, 5) = strWk
								
							End If
							
							
							'Faceに(対向表示のため)相手と逆の値を表示
							If sngFace = "R" Or sngFace = "RT" Then
								
								' For an "R" or "RT" face the partner face is mirrored: 1 becomes
								' 2, and any other value, 2 included, becomes 1.
								If sng相手フェイス = 1 Then
									sng相手フェイス = 2
								Else
									sng相手フェイス = 1
								End If
							End If
							
							
							'文字列を設定
							If strAiteHontaiNoWk <> "" Then
								strAiteHontaiNoWk = strAiteHontaiNoWk & ","
								strAiteBuzaiNoWk = strAiteBuzaiNoWk & ","
								strAiteFaceWk = strAiteFaceWk & ","
								
							End If
							' Each qualifying row adds one item to all three strings, so after
							' splitting, index i in each array describes the same partner; for
							' example, partners 12 and 15 give "12,15".
							strAiteHontaiNoWk = strAiteHontaiNoWk & snt相手機器ID
							strAiteBuzaiNoWk = strAiteBuzaiNoWk & sng相手フェイス
							strAiteFaceWk = strAiteFaceWk & strWk
							
						End If
					Else
						Exit For
					End If
					
				Next sntCnt2
				
				If strAiteHontaiNoWk = "" Then
					'なにもしない
				Else
					
					strAiteHontaiNo = strAiteHontaiNoWk.Split(","c)
					strAiteBuzaiNo = strAiteBuzaiNoWk.Split(","c)
					strAiteFace = strAiteFaceWk.Split(","c)
					
					For sntCnt3 = 0 To strAiteHontaiNo.GetUpperBound(0)
						
						' Under Option Strict Off the split strings are converted back to Short
						' without an explicit cast.
						snt相手構成ID = strAiteHontaiNo(sntCnt3)
						snt相手接続点 = strAiteBuzaiNo(sntCnt3)
						strWk = strAiteFace(sntCnt3)
						
						' The flag is cleared before each call; if GetAiteBuzai_H leaves it at 1,
						' the routine exits at once and skips the remaining partners and
						' flexSystem rows.
						mintBCDV_Chk = 0
						GetAiteBuzai_H(snt相手構成ID, snt相手接続点, snt相手機器ID, sng相手フェイス, snt機器接続点, snt機器ID, strWk)
						
						
						If mintBCDV_Chk = 1 Then
							Exit Sub
						End If
						
					Next sntCnt3
					
				End If
				
			End If
			
		Next 
		
	End Sub
End Class
