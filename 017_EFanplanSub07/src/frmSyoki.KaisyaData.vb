' Lets the user enter a company code, looks it up in an Access company master kept in the user
' folder, and writes the edited names back. Leaving the code box calls GetKaisyaData, which fills
' txtCode and D_InK(1..9) from the matching row and returns -1 on error, 0 when there is no row,
' or 1 when a row is found. The Leave handler uses that result to prompt, clear D_In, or move
' focus. SetKaisyaData rebuilds a row by delete, insert and update, carrying over five columns the
' form does not show. Both functions share the global connection gcnMstKaisyaDatabase and reader
' gdbRD, and each opens and closes them within one call; the remaining handlers move focus between
' D_InK boxes and set the color and style of D_In boxes through frmFontStyle.
Partial Friend Class frmSyoki
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	'フォームのフォント スタイル設定ダミー用
#End Region

	'-----------------------------------------------------------------------------------------
	'   選択された種類
	'-----------------------------------------------------------------------------------------
	
	'-----------------------------------------------------------------------------------------
	'   データ入力欄・フォーカス喪失時
	'-----------------------------------------------------------------------------------------
	Private Sub txtCode_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCode.Leave
		' Any runtime error jumps to the handler, which shows the error number and text and leaves
		' focus where it is.
		On Error GoTo txtCode_LostFocus_Err
		
		Dim i As Short
		Dim strFMT As String
        Dim strMsg As String
        Dim strC As String
		Dim intR As Short
        ' The first character of the mask picks the normalisation; with the literal mask "AAAAA"
        ' it is always "A", so only the trim branch runs.
        Select Case Microsoft.VisualBasic.Left("AAAAA", 1)
            Case "9", "-"       'コード　数値
                strFMT = "AAAAA"
                txtCode.Text = Format(txtCode.Text, strFMT)
                txtCode.Text = Trim(txtCode.Text)
            Case "A", "a"       'コード　文字
                txtCode.Text = Trim(txtCode.Text)
            Case Else           'それ以外
        End Select
        ' A blank code skips the lookup, so focus moves on with no prompt.
        If Trim(txtCode.Text) <> "" Then
            ' Result codes: -1 means GetKaisyaData already showed an error and closed the
            ' database, 0 means no row, 1 means the row was loaded into txtCode and D_InK.
            intR = GetKaisyaData((txtCode.Text))
            Select Case intR
                ' After a read error the user is kept in the code box.
                Case -1
                    txtCode.Focus()
                    On Error GoTo 0
                    Exit Sub
                Case 0
                    Dim strName As String
                    strName = ActiveControl.Name
                    strMsg = "入力された会社コードは、会社名登録マスターに無いコードです。" & vbCrLf & "ここで新規データとして必要な項目を入力し、会社名登録マスターへ登録すると同時に" & vbCrLf & "出力指定初期設定とする場合は［はい］をクリックして下さい。"
                    ' Answering No restores the last accepted code, which the found branch below
                    ' keeps in Me.Tag.
                    If MsgBox(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then
                        txtCode.Text = CStr(Me.Tag)
                        txtCode.Focus()
                        On Error GoTo 0
                        Exit Sub
                    End If
                    ' Answering Yes clears every D_In box from the lower to the upper bound so new
                    ' data starts empty, then focuses the first one.
                    For i = D_In.GetLowerBound(0) To D_In.GetUpperBound(0)
                        D_In(i).Text = ""
                    Next
                    D_In(D_In.GetLowerBound(0)).Focus()
                Case Else
                    ' Keeps the accepted code for a later No answer.
                    Me.Tag = txtCode.Text
                    ' Routing depends on ActiveControl: for the first option button or Exit, focus
                    ' is left alone; for the first D_In, focus is kept there; anything else sends
                    ' focus to the register button.
                    strC = ActiveControl.Name
                    Select Case strC
                        Case optHyoshi(0).Name, cmdExit.Name
                        Case D_In(D_In.GetLowerBound(0)).Name
                            D_In(D_In.GetLowerBound(0)).Focus()
                        Case Else
                            cmdRegist.Focus()
                    End Select
            End Select
        End If
		
		On Error GoTo 0
		Exit Sub
		
txtCode_LostFocus_Err: 
		strMsg = "txtCode_LostFocus ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
		MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
		On Error GoTo 0
	End Sub
	
	'-----------------------------------------------------------------------------------------
	'   データベースからデータの読み込み
	Private Function GetKaisyaData(ByVal strCode As String) As Short
		' Errors go to a handler that closes the reader and connection and returns -1.
		On Error GoTo GetKaisyaData_Err
		
		Dim cmdKAISYA As OleDb.OleDbCommand
		Dim i As Short

		'   返り値初期化
		GetKaisyaData = 0
		
		'   マスターが無かったらコピーする
		With My.Computer.FileSystem
			' Makes sure the user folder exists and holds its own KaisyaDB.mdb. The master copy is
			' copied only when the user file is absent, so edits in the user copy survive later
			' runs.
			If Not .DirectoryExists(gIni.strUserFolder) Then .CreateDirectory(gIni.strUserFolder)
			If Not .FileExists(gIni.strUserFolder & "\" & "KaisyaDB.mdb") Then .CopyFile(gIni.strMstaFolder & "\" & "KaisyaDB.mdb", gIni.strUserFolder & "\" & "KaisyaDB.mdb", True)
		End With
		
		'   データベース接続
		With gcnMstKaisyaDatabase
			' The connection object is shared, and its ConnectionString can only be set while it
			' is closed, which is why every exit path closes it.
			.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\" & "KaisyaDB.mdb"
			.Open()
		End With
		
		'   SQL文（読み込み）
		cmdKAISYA = New OleDb.OleDbCommand
		cmdKAISYA.Connection = gcnMstKaisyaDatabase
		' The OLE DB provider binds the single ? by position, so the parameter name "Code" is only
		' a label.
		cmdKAISYA.CommandText = "SELECT * FROM tblKaisyaNew " & "WHERE Code = ? ORDER BY Code ASC; "
		cmdKAISYA.Parameters.AddWithValue("Code", strCode)
		gdbRD = cmdKAISYA.ExecuteReader
		' When nothing matches, the return stays 0 and the form is left untouched.
		If gdbRD.HasRows = False Then
			GetKaisyaData = 0
		Else
			'   １レコード読み込み
			gdbRD.Read()
			' Columns are read by position: 0 goes into txtCode and 1 to 9 go into D_InK(1) to
			' D_InK(9). The table's column order must therefore match those boxes.
			txtCode.Text = gdbRD.Item(0).ToString
			For i = 1 To 9
				D_InK(i).Text = gdbRD.Item(i).ToString
			Next 
			' The value 1 tells txtCode_Leave that a row was loaded.
			GetKaisyaData = 1
		End If
		gdbRD.Close()
		
		'   データベース切断
		gcnMstKaisyaDatabase.Close()
		
		On Error GoTo 0
		Exit Function
		
GetKaisyaData_Err: 
		Dim strMsg As String
		strMsg = "GetKaisyaData ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
		MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
		' The state checks are needed because the error can happen before the reader opens or
		' after the connection has closed.
		If Not gdbRD Is Nothing AndAlso Not gdbRD.IsClosed Then gdbRD.Close()
		If gcnMstKaisyaDatabase.State <> System.Data.ConnectionState.Closed Then gcnMstKaisyaDatabase.Close()
		' -1 tells the caller that the failure has already been reported.
		GetKaisyaData = -1
		On Error GoTo 0
	End Function
	
	'-----------------------------------------------------------------------------------------
	'   データベースへデータの書き込み
	Private Function SetKaisyaData(ByVal strCode As String) As Boolean
		Dim cmdKAISYA As OleDb.OleDbCommand
		Dim Kunit(10) As String
		' Errors go to a handler that reports them, closes the reader and connection, and leaves
		' the result False.
		On Error GoTo SetKaisyaData_Err
		
		'   返り値初期化　正常終了：TRUE  書き込み失敗：FALSE
		SetKaisyaData = False

		Dim strKankiName_0, strKankiName_1, strKankiName_2 As String
		Dim strPlanName_0 As String
		Dim strPQName_0 As String

		'   データベース接続
        With gcnMstKaisyaDatabase
            ' No folder check or file copy happens here; the user copy of KaisyaDB.mdb is created
            ' by GetKaisyaData.
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\" & "KaisyaDB.mdb"
            .Open()
        End With
		
		'   SQL文（書き込み）
		cmdKAISYA = New OleDb.OleDbCommand
		cmdKAISYA.Connection = gcnMstKaisyaDatabase
		
		'   V4.0.0.0⑩
		strKankiName_0 = ""
		strKankiName_1 = ""
		strKankiName_2 = ""
		strPlanName_0 = ""
		strPQName_0 = ""
		
		'   当該コード存在チェック
		cmdKAISYA.CommandText = "SELECT * FROM tblKaisyaNew WHERE Code = ?"
		cmdKAISYA.Parameters.AddWithValue("Code", strCode)
		gdbRD = cmdKAISYA.ExecuteReader
		' A new code has no row, so the five values stay empty.
		If gdbRD.HasRows = False Then
		Else
			'   登録済みのデータは変更する
			gdbRD.Read()
			'   V4.0.0.0⑩
			strPlanName_0 = (RTrim(gdbRD.Item("PlanName_0").ToString))
            strKankiName_0 = (RTrim(gdbRD.Item("KankiName_0").ToString))
            strKankiName_1 = (RTrim(gdbRD.Item("KankiName_1").ToString))
			strKankiName_2 = (RTrim(gdbRD.Item("KankiName_2").ToString))
			strPQName_0 = (RTrim(gdbRD.Item("PQName_0").ToString))
		End If
		gdbRD.Close()
		
		'   削除→追加
		cmdKAISYA.CommandText = "DELETE FROM tblKaisyaNew WHERE Code = ?"
		' DELETE and INSERT both reuse the Code parameter added for the SELECT, because the
		' parameter list is not cleared until after them, so both act on strCode.
		cmdKAISYA.ExecuteNonQuery()
		cmdKAISYA.CommandText = "INSERT INTO tblKaisyaNew (Code) VALUES (?)"
		' The insert leaves a row with only Code set, and the UPDATE then fills it.
		cmdKAISYA.ExecuteNonQuery()
		
		' The list is cleared before the UPDATE is built so the positional parameters line up with
		' the placeholders added in order below.
		cmdKAISYA.Parameters.Clear()
		cmdKAISYA.CommandText = "UPDATE tblKaisyaNew SET Code=?"
		cmdKAISYA.Parameters.AddWithValue("Code", strCode)
		' Each name box adds a SET clause and a parameter only when it is non-blank, so blank
		' boxes keep what the freshly inserted row holds. Example: with only D_InK(1) and D_InK(3)
		' filled, the text becomes SET Code=? , NAME_0=? , NAME_2=?, followed by the five carried
		' columns and WHERE Code=?, bound to eight parameters in that order.
		If RTrim(D_InK(1).Text) <> "" Then
			cmdKAISYA.CommandText = cmdKAISYA.CommandText & " , NAME_0=?"
			cmdKAISYA.Parameters.AddWithValue("NAME_0", RTrim(D_InK(1).Text))
		End If
		If RTrim(D_InK(2).Text) <> "" Then
			cmdKAISYA.CommandText = cmdKAISYA.CommandText & " , NAME_1=?"
			cmdKAISYA.Parameters.AddWithValue("NAME_1", RTrim(D_InK(2).Text))
		End If
		If RTrim(D_InK(3).Text) <> "" Then
			cmdKAISYA.CommandText = cmdKAISYA.CommandText & " , NAME_2=?"
			cmdKAISYA.Parameters.AddWithValue("NAME_2", RTrim(D_InK(3).Text))
		End If
		If RTrim(D_InK(4).Text) <> "" Then
			cmdKAISYA.CommandText = cmdKAISYA.CommandText & " , NAME_3=?"
			cmdKAISYA.Parameters.AddWithValue("NAME_3", RTrim(D_InK(4).Text))
		End If
		If RTrim(D_InK(5).Text) <> "" Then
			cmdKAISYA.CommandText = cmdKAISYA.CommandText & " , NAME_4=?"
			cmdKAISYA.Parameters.AddWithValue("NAME_4", RTrim(D_InK(5).Text))
		End If
		If RTrim(D_InK(6).Text) <> "" Then
			cmdKAISYA.CommandText = cmdKAISYA.CommandText & " , NAME_5=?"
			cmdKAISYA.Parameters.AddWithValue("NAME_5", RTrim(D_InK(6).Text))
		End If
		If RTrim(D_InK(7).Text) <> "" Then
			cmdKAISYA.CommandText = cmdKAISYA.CommandText & " , NAME_6=?"
			cmdKAISYA.Parameters.AddWithValue("NAME_6", RTrim(D_InK(7).Text))
		End If
		If RTrim(D_InK(8).Text) <> "" Then
			cmdKAISYA.CommandText = cmdKAISYA.CommandText & " , NAME_7=?"
			cmdKAISYA.Parameters.AddWithValue("NAME_7", RTrim(D_InK(8).Text))
		End If
		If RTrim(D_InK(9).Text) <> "" Then
			cmdKAISYA.CommandText = cmdKAISYA.CommandText & " , NAME_8=?"
			cmdKAISYA.Parameters.AddWithValue("NAME_8", RTrim(D_InK(9).Text))
		End If
		' The five carried-over columns and the WHERE clause are always appended last, matching
		' the last six parameters.
		cmdKAISYA.CommandText = cmdKAISYA.CommandText & ", KankiName_0=?" & _
		", KankiName_1=?" & _
		", KankiName_2=?" & _
		", PlanName_0=?" & _
		", PQName_0=?" & _
		" WHERE Code=?"
		cmdKAISYA.Parameters.AddWithValue("KankiName_0", RTrim(strKankiName_0))
		cmdKAISYA.Parameters.AddWithValue("KankiName_1", RTrim(strKankiName_1))
		cmdKAISYA.Parameters.AddWithValue("KankiName_2", RTrim(strKankiName_2))
		cmdKAISYA.Parameters.AddWithValue("PlanName_0", RTrim(strPlanName_0))
		cmdKAISYA.Parameters.AddWithValue("PQName_0", RTrim(strPQName_0))
		' This last parameter fills WHERE Code=?; its different name only tells it apart from the
		' first Code, since binding is by position.
		cmdKAISYA.Parameters.AddWithValue("WhereCode", strCode)
		cmdKAISYA.ExecuteNonQuery()
		
		'   データベース切断
		gcnMstKaisyaDatabase.Close()
		
		' True is set only after every statement ran without raising an error.
		SetKaisyaData = True
		
		On Error GoTo 0
		Exit Function
		
SetKaisyaData_Err: 
		Dim strMsg As String
		strMsg = "SetKaisyaData ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
		MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
		If Not gdbRD Is Nothing AndAlso Not gdbRD.IsClosed Then gdbRD.Close()
		If gcnMstKaisyaDatabase.State <> System.Data.ConnectionState.Closed Then gcnMstKaisyaDatabase.Close()
		On Error GoTo 0
	End Function
	
	''' <summary>
	''' The caller's type string is stored in mstrType before the form is shown modally, so it is
	''' already set while the form loads.
	''' </summary>
	Public Sub ShowDialog_Renamed(ByRef strType As String, ByRef frmParent As System.Windows.Forms.Form)
		mstrType = strType
		ShowDialog()
	End Sub
	
	'-----------------------------------------------------------------------------------------
	'   ファンクションキーによるコントロール移動
	Private Sub D_InK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles D_InK_1.KeyDown, D_InK_2.KeyDown, D_InK_3.KeyDown, D_InK_4.KeyDown, D_InK_5.KeyDown, D_InK_6.KeyDown, D_InK_7.KeyDown, D_InK_8.KeyDown, D_InK_9.KeyDown
        Dim intIndex As Short
		Dim KeyCode As Short = e.KeyCode
		' Dividing by &H10000 shifts the modifier bits down: Shift+Return gives &H1000D \ &H10000
		' = 1, Control gives 2 and Alt gives 4.
		Dim ShiftState As Short = e.KeyData \ &H10000
		Dim strConName As String
		
		'   どのコントロールで発生か？
		intIndex = 0
        ' sender is read late-bound by name to find which box raised the key; D_InK_0 is mapped
        ' here although its event is not in the Handles list.
        strConName = sender.name
		On Error GoTo D_InK_KeyDown_Err
		Select Case strConName
			Case "D_InK_0" : intIndex = 0
			Case "D_InK_1" : intIndex = 1
			Case "D_InK_2" : intIndex = 2
			Case "D_InK_3" : intIndex = 3
			Case "D_InK_4" : intIndex = 4
			Case "D_InK_5" : intIndex = 5
			Case "D_InK_6" : intIndex = 6
			Case "D_InK_7" : intIndex = 7
			Case "D_InK_8" : intIndex = 8
			Case "D_InK_9" : intIndex = 9
		End Select
		
		' Any key press clears the information label.
		lblInfo.Text = ""
		Select Case KeyCode
			Case System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.Down
				
				' Return or Down moves to the next box; from the last D_InK it moves to the
				' register button.
				If intIndex = D_InK.GetUpperBound(0) Then
					cmdRegist.Focus()
				Else
					D_InK(intIndex + 1).Focus()
				End If
				
			Case System.Windows.Forms.Keys.Up
				
				' Up moves to the previous box, except when the index equals the lower bound of
				' D_In, where it moves to the Exit button.
				If intIndex = D_In.GetLowerBound(0) Then
					cmdExit.Focus()
				Else
					D_InK(intIndex - 1).Focus()
				End If
				
			Case Else
				' デフォルト
				
		End Select
		
		On Error GoTo 0
		Exit Sub
		
D_InK_KeyDown_Err: 
		Dim strMsg As String
		strMsg = "D_InK_KeyDown ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
		MsgBox(strMsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
		On Error GoTo 0
	End Sub
	
	
	'-----------------------------------------------------------------------------------------
	'   フォントスタイル設定イベントプロシージャ
	Private Sub lblStyle_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblStyle_8.Click, lblStyle_7.Click, lblStyle_6.Click, lblStyle_5.Click, lblStyle_4.Click, lblStyle_3.Click, lblStyle_2.Click, lblStyle_1.Click, lblStyle_0.Click
        Dim i As Short
        Dim intFntStyl As Short
        Dim strFontStyle As String
        Dim strName As String
        Dim strColor As String

        Dim strFontColorName As String

        strName = sender.name
        i = 0
        Select Case strName
            Case "lblStyle_0" : i = 0
            Case "lblStyle_1" : i = 1
            Case "lblStyle_2" : i = 2
            Case "lblStyle_3" : i = 3
            Case "lblStyle_4" : i = 4
            Case "lblStyle_5" : i = 5
            Case "lblStyle_6" : i = 6
            Case "lblStyle_7" : i = 7
            Case "lblStyle_8" : i = 8
        End Select
        '退避インデックス調整
        i = i + 7
        ' An offset of 7 ties labels 0 to 8 to D_In(7) to D_In(15); for example, lblStyle_2 edits
        ' D_In(9).
        strColor = D_In(i).ForeColor.Name
        'フォントカラー
        Select Case strColor
            ' Only these three colors are passed to the dialog; any other color, including custom
            ' ones, is shown there as Black.
            Case "Red", "Blue", "Magenta"
            Case Else
                strColor = "Black"
        End Select
		frmFontStyle.strFontColorName = strColor
		
		'フォントスタイル
		strFontStyle = CStr(D_In(i).Font.Style)
		intFntStyl = 0
		' CStr of a FontStyle gives its number (Regular 0, Bold 1, Italic 2, Bold+Italic 3), and
		' the dialog codes swap two of them, so Italic becomes 1 and Bold becomes 2. Underline or
		' strikeout combinations fall to 0.
		Select Case strFontStyle
			Case "0"
				intFntStyl = 0
			Case CStr(FontStyle.Italic)
				intFntStyl = 1
			Case CStr(FontStyle.Bold)
				intFntStyl = 2
			Case "3"
				intFntStyl = 3
			Case Else
				intFntStyl = 0
		End Select
		frmFontStyle.intFontStyle = intFntStyl
		
		'フォント設定ダイアログ表示
		If frmFontStyle.ShowDialog = Windows.Forms.DialogResult.OK Then
			
			'   フォントカラー変更処理
			strFontColorName = frmFontStyle.strFontColorName
			' A color name outside these four leaves the box's color unchanged.
			Select Case strFontColorName
				Case "Black"
					D_In(i).ForeColor = System.Drawing.Color.Black
				Case "Red"
					D_In(i).ForeColor = System.Drawing.Color.Red
				Case "Blue"
					D_In(i).ForeColor = System.Drawing.Color.Blue
				Case "Magenta"
					D_In(i).ForeColor = System.Drawing.Color.Magenta
			End Select
            'フォントスタイル　処理
            Select Case frmFontStyle.intFontStyle
                ' Style 0 copies txtDummy's style rather than forcing Regular. Style 3 is built in
                ' two steps: italic first, then Bold ORed onto it.
                Case 0
                    D_In(i).Font = New System.Drawing.Font(D_In(i).Font.Name, D_In(i).Font.Size, txtDummy.Font.Style)
                Case 1
                    D_In(i).Font = New System.Drawing.Font(D_In(i).Font.Name, D_In(i).Font.Size, Drawing.FontStyle.Italic)
                Case 2
                    D_In(i).Font = New System.Drawing.Font(D_In(i).Font.Name, D_In(i).Font.Size, Drawing.FontStyle.Bold)
                Case 3
                    D_In(i).Font = New System.Drawing.Font(D_In(i).Font.Name, D_In(i).Font.Size, Drawing.FontStyle.Italic)
                    D_In(i).Font = New System.Drawing.Font(D_In(i).Font.Name, D_In(i).Font.Size, D_In(i).Font.Style Or System.Drawing.FontStyle.Bold)
            End Select
        End If
        ' The dialog is disposed after its values have been read, whether or not OK was pressed.
        frmFontStyle.Dispose()
    End Sub
	
	'-----------------------------------------------------------------------------------------
	'	データベース対応版　フォントカラー＆フォントスタイル設定サブ
	Public Sub FontColor_Chg(ByRef objControl As System.Windows.Forms.TextBox, ByRef strFontColorName As String, ByRef intFontStyle As Short)
		
		'   フォントカラー変更処理
		Select Case strFontColorName
			' This uses the same color and style codes as the dialog path, but unknown color names
			' fall back to Black and unknown style codes to txtDummy's style, so every input gives
			' the control a defined look.
			Case "Black"
				objControl.ForeColor = System.Drawing.Color.Black
			Case "Red"
				objControl.ForeColor = System.Drawing.Color.Red
			Case "Blue"
				objControl.ForeColor = System.Drawing.Color.Blue
			Case "Magenta"
				objControl.ForeColor = System.Drawing.Color.Magenta
			Case Else
				objControl.ForeColor = System.Drawing.Color.Black
		End Select
						
        'フォントスタイル　処理
        Select Case intFontStyle
            Case 0
                objControl.Font = New System.Drawing.Font(objControl.Font.Name, objControl.Font.Size, txtDummy.Font.Style)
            Case 1
                objControl.Font = New System.Drawing.Font(objControl.Font.Name, objControl.Font.Size, Drawing.FontStyle.Italic)
            Case 2
                objControl.Font = New System.Drawing.Font(objControl.Font.Name, objControl.Font.Size, Drawing.FontStyle.Bold)
            Case 3
                objControl.Font = New System.Drawing.Font(objControl.Font.Name, objControl.Font.Size, Drawing.FontStyle.Italic)
                ' The second Font is built from the italic one with Bold ORed in, giving bold
                ' italic for code 3.
                objControl.Font = New System.Drawing.Font(objControl.Font.Name, objControl.Font.Size, objControl.Font.Style Or System.Drawing.FontStyle.Bold)
            Case Else
                objControl.Font = New System.Drawing.Font(objControl.Font.Name, objControl.Font.Size, txtDummy.Font.Style)
        End Select
               
    End Sub
End Class
