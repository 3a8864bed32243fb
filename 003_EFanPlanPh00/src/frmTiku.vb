' Drives a step-by-step region picker that writes a location choice and a power frequency into the
' main form. Four frames share one screen position and only one is shown at a time: climate zone,
' then prefecture, then municipality, then a confirmation. Each step calls SetTiku to query the
' Access database in the master folder and fill a visible list, plus a parallel hidden list
' holding each row's code at the same index. Handlers find out which button or list raised an
' event from the last character of its Name. Cancel writes "9" to SUB05.DAT in the user folder.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Friend Class frmTiku
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Shared connection that InitilizeControls or SetTiku opens only when it is closed. It stays
	''' open across steps and is closed by OK buttons 0, 7 and 8 or by FormClosed.
	''' </summary>
	Dim mcnMstTikuDatabase As New OleDbConnection
	
	Const mcstrTiku As String = "AreaDB.mdb" '地域テーブル名
	''' <summary>
	''' Climate zone number from 1 to 3, set by cmdArea_Click and used as the Area0 filter in
	''' SetTiku.
	''' </summary>
	Dim mintTiku As Short '地域番号
	''' <summary>
	''' Prefecture code read from lstArea_0_itemData as text. It is reformatted to two digits before
	''' every query or comparison.
	''' </summary>
	Dim mstrArea1 As String '都道府県番号
	Dim mintArea2 As Short '市町村番号
	
	Dim mfrmParent As Form
	
	Dim mstrKana As String '検索用現在のかな
	''' <summary>
	''' Set only by SetTiku(2): the location code is used as a 1-based index into the main form's
	''' location options, and the frequency picks a power option.
	''' </summary>
	Dim mintLocation As Short '検索された地域名コード
	Dim mintHz As Short '検索された地域HZ
	
	''' <summary>
	''' Declared with 11 slots, but only indexes 0 to 9 are filled, so slot 10 stays Nothing.
	''' </summary>
	Dim cmdKana0(10) As Button
	Dim cmdKana1(10) As Button
	
	''' <summary>
	''' Runs its body only while Tag holds "Initilize", which the Load handler sets. Clearing Tag at
	''' the end makes any later call do nothing.
	''' </summary>
	Private Sub InitilizeControls()
		
		Dim i As Short
		Dim cmd As OleDbCommand
		Dim strConnect As String
		
		
		If Me.Tag = "Initilize" Then
			
			'地域選択フレームの初期化
			With fraTiku_0
				.Visible = True
				.Top = 220
				.Left = 33
			End With
			
			'都道府県選択フレームの初期化
			With fraTiku_1
				.Visible = False
				.Top = 220
				.Left = 33
			End With
			
			'市町村選択フレームの初期化
			With fraTiku_2
				.Visible = False
				.Top = 220
				.Left = 33
			End With
			
			'選択結果確認フレームの初期化
			With fraTiku_3
				.Visible = False
				.Top = 220
				.Left = 33
			End With
			
			'かな検索用ボタンを配列に格納
			cmdKana0(0) = cmdKana0_0
			' Puts the numbered designer buttons into arrays, so a click handler can use the array
			' index to find the kana row it stands for.
			cmdKana0(1) = cmdKana0_1
			cmdKana0(2) = cmdKana0_2
			cmdKana0(3) = cmdKana0_3
			cmdKana0(4) = cmdKana0_4
			cmdKana0(5) = cmdKana0_5
			cmdKana0(6) = cmdKana0_6
			cmdKana0(7) = cmdKana0_7
			cmdKana0(8) = cmdKana0_8
			cmdKana0(9) = cmdKana0_9
			
			' The kana buttons have no Handles clause, so their Click events are wired here, once
			' per load.
			For i = 0 To 9
				AddHandler cmdKana0(i).Click, AddressOf cmdKana0_Click
			Next 
			
			cmdKana1(0) = cmdKana1_0
			cmdKana1(1) = cmdKana1_1
			cmdKana1(2) = cmdKana1_2
			cmdKana1(3) = cmdKana1_3
			cmdKana1(4) = cmdKana1_4
			cmdKana1(5) = cmdKana1_5
			cmdKana1(6) = cmdKana1_6
			cmdKana1(7) = cmdKana1_7
			cmdKana1(8) = cmdKana1_8
			cmdKana1(9) = cmdKana1_9
			
			For i = 0 To 9
				AddHandler cmdKana1(i).Click, AddressOf cmdKana1_Click
			Next 
			
			'コメントのセット（各画面共通メッセージ）
			
			cmd = New OleDbCommand
			
			'データベースのオープン
			If mcnMstTikuDatabase.State = ConnectionState.Closed Then
				' Same lazy open as in SetTiku, so either method may be the first to use the
				' connection.
				strConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strMstaFolder & "\" & mcstrTiku
				With mcnMstTikuDatabase
					.ConnectionString = strConnect
					.Open()
				End With
			End If
			
			cmd.Connection = mcnMstTikuDatabase
			cmd.CommandText = "select * from tblComment"
			
			' The reader goes into the shared global gdbRD. It must be closed before the next
			' ExecuteReader on this connection, because an OleDbConnection can't run another
			' command while a reader is open on it.
			gdbRD = cmd.ExecuteReader
			
			'メニュー機能のコメントを検索
			Do While gdbRD.Read
				' Shows the Comment field of the first tblComment row only; Exit Do stops after
				' that row. With an empty table, lblMsg is left unchanged.
				lblMsg.Text = gdbRD.Item("Comment").ToString
				Exit Do
			Loop 
			
			gdbRD.Close()
			
			' Clears the flag so the handlers are not added a second time.
			Me.Tag = ""
			
		End If
	End Sub
	
	
	''' <summary>
	''' Buttons 0 to 2 stand for the three climate zones, and the suffix digit of the button's name
	''' gives the zone.
	''' </summary>
	Private Sub cmdArea_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdArea_0.Click, cmdArea_1.Click, cmdArea_2.Click
		Dim i, sw As Short
		
		sw = CShort(Microsoft.VisualBasic.Right(Sender.Name, 1))
		
		'必要のないコントロールを隠す
		For i = 0 To UBound(cmdKana0) - 1
			' UBound is 10, so this loop runs from 0 to 9 and hides all ten kana buttons. Only the
			' warm zone (case 2) shows them again, so kana filtering of prefectures is offered
			' only there.
			cmdKana0(i).Visible = False
		Next 
		
		'寒冷地か否かにより選択するボタンの使用不能を設定
		Select Case sw
			Case 0 '寒冷地
				
				lblSelect_0.Text = "寒冷地"
				
			Case 1 '準寒冷地
				
				lblSelect_0.Text = "準寒冷地"
				
			Case 2 '温暖地
				
				lblSelect_0.Text = "温暖地"
				
				For i = 0 To UBound(cmdKana0) - 1
					cmdKana0(i).Visible = True
				Next 
				
				' Index 8 is the ラ row; it is disabled for the warm zone.
				cmdKana0(8).Enabled = False
		End Select
		
		' Turns the button suffix from 0 to 2 into zone 1 to 3; for example, the warm button
		' cmdArea_2 gives mintTiku = 3.
		mintTiku = CShort(sw) + 1
		
		fraTiku_0.Visible = False
		
		'都道府県選択へ
		Call SetTiku(0)
		' SetTiku(0) has filled lstArea_0 just before this frame is shown.
		fraTiku_1.Visible = True
		lstArea_0.SelectedIndex = 0
		lstArea_0.Focus()
	End Sub
	
	''' <summary>
	''' Finds which button was clicked by searching the array up to slot 10. Slot 10 holds Nothing
	''' and never matches, and if no slot matches, sw stays 0, which gives the ア row.
	''' </summary>
	Private Sub cmdKana0_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		Dim i As Integer
		Dim sw As Short
		
		sw = 0
		For i = 0 To UBound(cmdKana0)
			If Sender.Equals(cmdKana0(i)) Then
				sw = CShort(i)
				Exit For
			End If
		Next 
		
		' Maps the row index to a lowercase initial that SetTiku matches as a prefix of KanaCd;
		' for example, index 1 gives "k", so the query uses LIKE 'k%'.
		Select Case sw
			Case 0 'ア行
				mstrKana = "a"
			Case 1 'カ行
				mstrKana = "k"
			Case 2 'サ行
				mstrKana = "s"
			Case 3 'タ行
				mstrKana = "t"
			Case 4 'ナ行
				mstrKana = "n"
			Case 5 'ハ行
				mstrKana = "h"
			Case 6 'マ行
				mstrKana = "m"
			Case 7 'ヤ行
				mstrKana = "y"
			Case 8 'ラ行
				mstrKana = "r"
			Case 9 'ワ行
				mstrKana = "w"
		End Select
		
		'都道府県選択へ
		Call SetTiku(3)
		' Selecting index 0 needs the refilled list to hold at least one entry.
		lstArea_0.SelectedIndex = 0
		lstArea_0.Focus()
	End Sub
	
	''' <summary>
	''' Same mapping as cmdKana0_Click, but it filters municipalities of the chosen prefecture
	''' through SetTiku(4).
	''' </summary>
	Private Sub cmdKana1_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		Dim i As Integer
		Dim sw As Short
		
		sw = 0
		For i = 0 To UBound(cmdKana1)
			If Sender.Equals(cmdKana1(i)) Then
				sw = CShort(i)
				Exit For
			End If
		Next 
		
		Select Case sw
			Case 0 'ア行
				mstrKana = "a"
			Case 1 'カ行
				mstrKana = "k"
			Case 2 'サ行
				mstrKana = "s"
			Case 3 'タ行
				mstrKana = "t"
			Case 4 'ナ行
				mstrKana = "n"
			Case 5 'ハ行
				mstrKana = "h"
			Case 6 'マ行
				mstrKana = "m"
			Case 7 'ヤ行
				mstrKana = "y"
			Case 8 'ラ行
				mstrKana = "r"
			Case 9 'ワ行
				mstrKana = "w"
		End Select
		
		'市町村選択へ
		Call SetTiku(4)
		lstArea_1.SelectedIndex = 0
		lstArea_1.Focus()
	End Sub
	
	''' <summary>
	''' Button suffixes mean: 0 close, 1 nothing, 2 and 4 and 6 go back one step, 3 and 5 go forward
	''' one step, 7 apply, 8 cancel.
	''' </summary>
	Private Sub cmdOK_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK_0.Click, cmdOK_1.Click, cmdOK_2.Click, cmdOK_4.Click, cmdOK_3.Click, cmdOK_5.Click, cmdOK_6.Click, cmdOK_7.Click, cmdOK_8.Click
		
		Dim i As Short
		Dim strDatFile As String
		Dim intFileNo As Short
		Dim sw As Short
		Dim strArea2 As String
		
		
		' Only the final character of the name is read, so this dispatch works only while the
		' suffixes stay single digits.
		sw = CShort(Microsoft.VisualBasic.Right(Sender.Name, 1))
		
		Select Case sw
			Case 0
				
				'物件入力へ戻る
				If mcnMstTikuDatabase.State = ConnectionState.Open Then
					mcnMstTikuDatabase.Close()
				End If
				Me.Close()
				
			Case 1
				
				Exit Sub
				
			Case 2
				
				'地域選択へ戻る
				fraTiku_0.Visible = True
				fraTiku_1.Visible = False
				
			Case 3
				
				'市町村選択へ進む
				fraTiku_1.Visible = False
				
				'選択された都道府県番号を保存
				mstrArea1 = CStr(lstArea_0_itemData.Items.Item(lstArea_0.SelectedIndex))
				
				' The display name and the code come from the two lists at the same index, so both
				' lists must be filled in the same order, as SetTiku does.
				lblSelect_1.Text = CStr(lstArea_0.Items.Item(lstArea_0.SelectedIndex))
				
				'選択結果確認へ
				Call SetTiku(1)
				fraTiku_2.Visible = True
				
				'かな判定
                For i = 0 To CShort(UBound(cmdKana1) - 1)
                    ' Re-enables rows 0 to 9 first, so rows disabled for an earlier prefecture
                    ' don't carry over.
                    cmdKana1(i).Enabled = True
                Next

                ' Val then Format turn the stored code into two digits, so "7" becomes "07" and
                ' falls into the second case below, disabling only the ワ row.
                strArea2 = Format(Val(mstrArea1), "00")
                ' Each case lists the prefecture codes whose municipalities have no entries in the
                ' disabled kana rows; codes not listed keep every row enabled.
                Select Case strArea2
                    Case "12", "15", "17", "20", "21", "24", "26", "30", "31", "33", "35", "40", "46"
                        'ラ行は選択不能
                        cmdKana1(8).Enabled = False

                    Case "02", "03", "07", "08", "19", "25", "37", "43"
                        'ワ行は選択不能
                        cmdKana1(9).Enabled = False

                    Case "05", "06", "09", "10", "14", "22", "23", "27", "28", "29", "36", "39", "41", "44", "45", "47"
                        'ラ行、ワ行は選択不能
                        cmdKana1(8).Enabled = False
                        cmdKana1(9).Enabled = False

                    Case "13", "18", "42"
                        '不能0:ヤ行
                        cmdKana1(7).Enabled = False
                        '不能0:ラ行
                        cmdKana1(8).Enabled = False
                        '不能0:ワ行
                        cmdKana1(9).Enabled = False

                    Case "16"
                        '不能0:マ行
                        cmdKana1(6).Enabled = False
                        '不能0:ヤ行
                        cmdKana1(7).Enabled = False
                        '不能0:ラ行
                        cmdKana1(8).Enabled = False
                        '不能0:ワ行
                        cmdKana1(9).Enabled = False

                    Case "32"
                        '不能0:サ行
                        cmdKana1(2).Enabled = False
                        '不能0:ラ行
                        cmdKana1(8).Enabled = False
                        '不能0:ワ行
                        cmdKana1(9).Enabled = False

                    Case "34"
                        '不能0:ナ行
                        cmdKana1(4).Enabled = False
                        '不能0:ヤ行
                        cmdKana1(7).Enabled = False
                        '不能0:ラ行
                        cmdKana1(8).Enabled = False
                        '不能0:ワ行
                        cmdKana1(9).Enabled = False

                    Case "38"
                        '不能0:ハ行
                        cmdKana1(5).Enabled = False
                        '不能0:ラ行
                        cmdKana1(8).Enabled = False
                        '不能0:ワ行
                        cmdKana1(9).Enabled = False
                End Select

                lstArea_1.SelectedIndex = 0
                lstArea_1.Focus()
				
			Case 4
				
				'都道府県選択へ戻る
				fraTiku_1.Visible = True
				fraTiku_2.Visible = False
				lstArea_0.Focus()
				
			Case 5
				
				'選択結果確認へ進む
				fraTiku_2.Visible = False
				
				'選択された市町村番号を保存
				mintArea2 = lstArea_1_itemData.Items.Item(lstArea_1.SelectedIndex)
				
				' mintArea2 is a Short filled from a text item; with Option Strict Off the
				' conversion is implicit and fails if the item is not numeric.
				lblSelect_2.Text = lstArea_1.Items.Item(lstArea_1.SelectedIndex)
				
				Call SetTiku(2)
				fraTiku_3.Visible = True
				
			Case 6
				
				'市町村選択へ戻る
				fraTiku_2.Visible = True
				fraTiku_3.Visible = False
				lstArea_1.Focus()
				
			' Chooses the 70 option sets when picPageBukken70 is visible on the main form. A
			' location code of 1 checks option index 0, and 50 Hz checks power index 0 while 60 Hz
			' checks index 1; any other Hz leaves the power options unchanged.
			Case 7
				
				'選択値の適用
				If frmMain.picPageBukken70.Visible = True Then
					
					'所在地
					frmMain.optLocation70(mintLocation - 1).Checked = True
					
					'電源周波数
					Select Case mintHz
						Case 50
							frmMain.optPowerSource70Array(0).Checked = True
						Case 60
							frmMain.optPowerSource70Array(1).Checked = True
					End Select
					
				Else
					
					'所在地
					frmMain.optLocation(mintLocation - 1).Checked = True
					
					'電源周波数
					Select Case mintHz
						Case 50
							frmMain.optPowerSourceArray(0).Checked = True
						Case 60
							frmMain.optPowerSourceArray(1).Checked = True
					End Select
					
				End If
				
				If mcnMstTikuDatabase.State = ConnectionState.Open Then
					mcnMstTikuDatabase.Close()
				End If
				Me.Close()
				
			Case 8
				
				If mcnMstTikuDatabase.State = ConnectionState.Open Then
					mcnMstTikuDatabase.Close()
				End If
				
				'キャンセルして物件入力へ
				strDatFile = gIni.strUserFolder & "\" & "SUB05.DAT"
				
				' The file is deleted and then rewritten, so it holds only the single line "9"
				' after a cancel.
				If My.Computer.FileSystem.FileExists(strDatFile) = True Then
					My.Computer.FileSystem.DeleteFile(strDatFile)
				End If
				
				intFileNo = FreeFile()
				' Opens the file for writing with read and write locked to other openers, and with
				' a record length of 256.
				FileOpen(intFileNo, strDatFile, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
				PrintLine(intFileNo, "9")
				FileClose(intFileNo)
				Me.Close()
		End Select
		
	End Sub
	
	''' <summary>
	''' Sets the flag that makes InitilizeControls run its one-time setup.
	''' </summary>
	Private Sub frmTiku_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Me.Tag = "Initilize"
		Call InitilizeControls()
	End Sub
	
	''' <summary>
	''' intSw picks the query: 0 gives the zone's prefectures, 3 gives them filtered by kana, 1
	''' gives the prefecture's municipalities, 4 gives them filtered by kana, and 2 gives the single
	''' chosen municipality. The result starts False and becomes True only when the method
	''' completes; an exception from opening or querying propagates instead of returning False.
	''' </summary>
	Public Function SetTiku(ByRef intSw As Short) As Boolean
		
		Dim cmd As OleDbCommand
		Dim strConnect As String
		Dim strSQL As String
		
		cmd = New OleDbCommand
		
		SetTiku = False
		
		If mcnMstTikuDatabase.State = ConnectionState.Closed Then
			strConnect = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strMstaFolder & "\" & mcstrTiku
			With mcnMstTikuDatabase
				.ConnectionString = strConnect
				.Open()
			End With
		End If
		
		'地域ごとに最初に選択されるコントロールに表示するデータを取得
		strSQL = ""
		Select Case intSw
			Case 0
				strSQL = "select * from Area WHERE Area0=? ORDER BY Area1 ASC;"
				' OleDb parameters bind by position to each ?, so the order of the AddWithValue
				' calls must match the SQL; the names are not used.
				cmd.Parameters.AddWithValue("@Area0", mintTiku)
				lstArea_0.Items.Clear()
				lstArea_0_itemData.Items.Clear()
			Case 1
				strSQL = "select * from Location WHERE Area1=? ORDER BY Area2 ASC;"
				' The Location table's Area1 is compared as two-digit text, the same form
				' cmdOK_Click uses.
				cmd.Parameters.AddWithValue("@Area1", Format(Val(mstrArea1), "00"))
				lstArea_1.Items.Clear()
				lstArea_1_itemData.Items.Clear()
			Case 2
				strSQL = "select * from Location WHERE Area1=? AND Area2=? ORDER BY Area2 ASC;"
				cmd.Parameters.AddWithValue("@Area1", Format(Val(mstrArea1), "00"))
				cmd.Parameters.AddWithValue("@Area2", mintArea2)
			Case 3
				strSQL = "select * from Area WHERE Area0=? AND KanaCd LIKE ? ORDER BY KanaCd,Area1 ASC;"
				cmd.Parameters.AddWithValue("@Area0", mintTiku)
				' The trailing % makes this a prefix match on KanaCd.
				cmd.Parameters.AddWithValue("@KanaCd", mstrKana & "%")
				' Only the list-filling cases clear their lists; case 2 writes labels and leaves
				' both lists as they are.
				lstArea_0.Items.Clear()
				lstArea_0_itemData.Items.Clear()
			Case 4
				strSQL = "select * from Location WHERE Area1=? AND KanaCd LIKE ? ORDER BY KanaCd,Area2 ASC;"
				cmd.Parameters.AddWithValue("@Area1", Format(Val(mstrArea1), "00"))
				cmd.Parameters.AddWithValue("@KanaCd", mstrKana & "%")
				lstArea_1.Items.Clear()
				lstArea_1_itemData.Items.Clear()
		End Select
		
		cmd.Connection = mcnMstTikuDatabase
		cmd.CommandText = strSQL
		
		gdbRD = cmd.ExecuteReader
		
		' For cases 0, 1, 3 and 4 every row is added. Case 2 reads only the first row and exits,
		' and with no rows it leaves the labels and the stored code and frequency as they were.
		Do While gdbRD.Read
			
			Select Case intSw
				
				Case 0, 3
					
					'選択された地域の最初のコントロールに表示するデータをセット
					lstArea_0.Items.Add(gdbRD.Item("Name1").ToString)
					lstArea_0_itemData.Items.Add(gdbRD.Item("Area1").ToString)
					
				Case 1, 4
					
					'選択された地域の最初のコントロールに表示するデータをセット
					lstArea_1.Items.Add(gdbRD.Item("Name2").ToString)
					
					lstArea_1_itemData.Items.Add(gdbRD.Item("Area2").ToString)
					
				Case 2
					
					'選択結果確認
					lblSelect_3.Text = gdbRD.Item("Name1").ToString & gdbRD.Item("Name2").ToString
					lblSelect_4.Text = gdbRD.Item("Location").ToString
					' LocationCode and Hz are converted with CShort, so a non-numeric or empty
					' value throws.
					mintLocation = CShort(gdbRD.Item("LocationCode").ToString)
					lblSelect_5.Text = gdbRD.Item("Hz").ToString & "Hz"
					mintHz = CShort(gdbRD.Item("Hz").ToString)
					Exit Do
					
			End Select
			
		Loop 
		
		' Closes the shared reader so the next query on this connection can run.
		gdbRD.Close()
		
		SetTiku = True
		
	End Function
	
	'UPGRADE_WARNING: イベント frmTiku.FormClosing は新しい CTor シグネチャを持っています。それによって、このイベント ハンドラに微妙な動作の変更が加えられることがあります。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"' をクリックしてください。
	Private Sub frmTiku_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		' Writes back the incoming Cancel value, so closing goes ahead as requested.
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason
		
		eventArgs.Cancel = Cancel
	End Sub
	
	'UPGRADE_WARNING: イベント frmTiku.FormClosed は新しい CTor シグネチャを持っています。それによって、このイベント ハンドラに微妙な動作の変更が加えられることがあります。詳細については、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"' をクリックしてください。
	Private Sub frmTiku_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		
		' Covers closes that don't pass through an OK button, such as the window's close box.
		If mcnMstTikuDatabase.State = ConnectionState.Open Then
			mcnMstTikuDatabase.Close()
		End If
		
	End Sub
	
	''' <summary>
	''' A double-click acts as the forward button of its step: the prefecture list runs OK 3 and the
	''' municipality list runs OK 5.
	''' </summary>
	Private Sub lstArea_DoubleClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles lstArea_0.DoubleClick, lstArea_1.DoubleClick
		
		Dim sw As Short
		
		sw = CShort(Microsoft.VisualBasic.Right(Sender.Name, 1))
		
		Select Case sw
			Case 0
				cmdOK_Click(cmdOK_3, New System.EventArgs())
			Case 1
				cmdOK_Click(cmdOK_5, New System.EventArgs())
		End Select
	End Sub
	
	Private Sub lstArea_KeyDown(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstArea_0.KeyDown, lstArea_1.KeyDown
		
		Dim KeyCode As Short = e.KeyCode
		Dim Shift As Short = e.KeyData \ &H10000
		Dim sw As Short
		
		
		sw = CShort(Microsoft.VisualBasic.Right(Sender.Name, 1))
		
		Select Case sw
			Case 0, 1
				
			Case Else
				Exit Sub
				
		End Select
		
		' Enter in either list follows the same path as a double-click.
		Select Case KeyCode
			Case System.Windows.Forms.Keys.Return '「Enter」キー
				lstArea_DoubleClick(Sender, New System.EventArgs())
		End Select
		
	End Sub
End Class
