' Maintains company master records in the KaisyaDB.mdb Access file through the Jet OLE DB
' provider, using a list of stored codes and fifteen text boxes that hold one record. Load gathers
' the boxes into D_In and attaches shared Enter, KeyDown and Leave handlers. The first Activated
' prepares the user's database file and fills the code list. Leaving the code box, or pressing
' edit or delete, loads a record into boxes 1 to 14, and GetKaisyaData switches mintRunMode
' between new (1) and edit (2) depending on whether the code exists. Every database method opens
' and closes the shared gcnMstKaisyaDatabase connection within one call and reads through the
' shared gdbRD reader, and register and delete reload the list afterwards.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmKaisya
    Inherits System.Windows.Forms.Form
	'=========================================================================
    '   機能　　　：会社名マスター登録処理
    '             　メインモジュールからの呼び出しのみ
    '             　呼び出し元フォームの設定を非活動にすること
    '=========================================================================
    Const mciD_CODE As Short = 0
	''' <summary>
	''' Indexes 1 to 14 are the record fields that GetKaisyaData fills and SetKaisyaData writes.
	''' Loops elsewhere use the literal 14 as the last index rather than mciD_NAME_8, so the two
	''' must agree.
	''' </summary>
	Const mciP_NAME_0 As Short = 1
    ''' <summary>
    ''' Indexes 2 to 4 map to the columns KankiName_0 to KankiName_2, and index 1 maps to
    ''' PlanName_0.
    ''' </summary>
    Const mciK_NAME_0 As Short = 2
    Const mciK_NAME_1 As Short = 3
    Const mciK_NAME_2 As Short = 4
    ''' <summary>
    ''' Maps to the PQName_0 column.
    ''' </summary>
    Const mciPQ_NAME_0 As Short = 5
    ''' <summary>
    ''' Indexes 6 to 14 map to the columns NAME_0 to NAME_8, which SetKaisyaData writes only when
    ''' the box is not blank.
    ''' </summary>
    Const mciD_NAME_0 As Short = 6
    Const mciD_NAME_1 As Short = 7
    Const mciD_NAME_2 As Short = 8
    Const mciD_NAME_3 As Short = 9
    Const mciD_NAME_4 As Short = 10
    Const mciD_NAME_5 As Short = 11
    Const mciD_NAME_6 As Short = 12
    Const mciD_NAME_7 As Short = 13
    Const mciD_NAME_8 As Short = 14

	''' <summary>
	''' Set to 1 when the last lookup found no row for the code, and to 0 when a row was found or
	''' after a successful register.
	''' </summary>
	Private mintAddFlg As Short
	''' <summary>
	''' Holds 1 for new, 2 for edit, 3 for delete and 4 for print, matching the labels in ModeDisp.
	''' </summary>
	Private mintRunMode As Short
	''' <summary>
	''' Holds one pattern per box, built by SetD_InFormat. Its first character picks the input mode
	''' in D_In_Enter, and its length is both the box MaxLength and the size limit in cmdRegist.
	''' </summary>
	Private mstrInFormat() As String
	'入力ボックスコントロール配列
    Dim D_In(14) As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Called from Load. Fills D_In from the designer boxes before the handlers are attached,
    ''' because each handler finds its box's index by searching this array. It also puts the form in
    ''' mode 1 and sets the Tag marker that the first activation looks for.
    ''' </summary>
    Private Sub InitilizeControls()

        D_In(0) = D_In_0
        D_In(1) = D_In_1
        D_In(2) = D_In_2
        D_In(3) = D_In_3
        D_In(4) = D_In_4
        D_In(5) = D_In_5
        D_In(6) = D_In_6
        D_In(7) = D_In_7
        D_In(8) = D_In_8
        D_In(9) = D_In_9
        D_In(10) = D_In_10
        D_In(11) = D_In_11
        D_In(12) = D_In_12
        D_In(13) = D_In_13
        D_In(14) = D_In_14

        Dim i As Short


        ' All fifteen boxes share the same three handlers. Each handler scans D_In for the sender
        ' to learn which field it is.
        For i = 0 To 14
            AddHandler D_In(i).Enter, AddressOf D_In_Enter
            AddHandler D_In(i).KeyDown, AddressOf D_In_KeyDown
            AddHandler D_In(i).Leave, AddressOf D_In_Leave
        Next
        '入力エリアの書式情報設定
        SetD_InFormat()
        mintRunMode = 1

        ' This exact string is compared in frmKaisya_Activated and frmKaisya_KeyDown, so changing
        ' it means changing both.
        Me.Tag = "Prease Initialize"

    End Sub
	
	Private Sub cmdDel_Click()
	
		
	End Sub
	
	''' <summary>
	''' Clears fields 1 to 14 but keeps the code box text and leaves the mode unchanged. The mode
	''' switches only when the code box is left and the lookup runs.
	''' </summary>
	Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        D_InClear(mciP_NAME_0, 14)
        D_In(mciD_CODE).Focus()
    End Sub
	
	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		Dim strInfo As String
		Dim blnOK As Boolean
		Dim intSelect As Short
		
		On Error GoTo Err_Renamed
		' DataCountChk adds this placeholder as the only item when the table is empty, so a
		' placeholder at item 0 means there are no records.
		If lstKaisya.Items.Item(0) = "（未登録）" Then
			strInfo = "登録デ－タはありません。"
			MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
			On Error GoTo 0
			Exit Sub
		End If
		' Mode 3 is shown while the confirmation is open. GetKaisyaData does not change mode 3,
		' because its Select handles only 1 and 2.
		mintRunMode = 3
		ModeDisp(mintRunMode, lblShow)
		blnOK = GetKaisyaData(lstKaisya.Items.Item(lstKaisya.SelectedIndex))
		D_In(mciD_CODE).Text = lstKaisya.Items.Item(lstKaisya.SelectedIndex)
		intSelect = lstKaisya.SelectedIndex
        strInfo = "この登録データを削除してもよろしいですか？"
        ' DefaultButton2 makes No the default answer. Declining returns to edit mode and keeps the
        ' loaded record on screen.
        If MsgBox(strInfo, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
			mintRunMode = 2
		Else
			' Uses the index saved before the dialog, and the key is the trimmed list text.
			blnOK = DelKaisyaData(Trim(lstKaisya.Items.Item(intSelect)))
			If blnOK = False Then
				mintRunMode = 2
			Else
				' Reloads the list and selects its first code. Clearing from index 1 leaves the
				' deleted code in the code box.
				DataCountChk()
                D_InClear(mciP_NAME_0, 14)
				mintRunMode = 1
			End If
		End If
        ModeDisp(mintRunMode, lblShow)
		cmdAdd.Focus()
		On Error GoTo 0
		Exit Sub
		
Err_Renamed: 
		strInfo = "cmdDelete_Click ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
		MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
		On Error GoTo 0
	End Sub

	Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
		Dim strInfo As String
		Dim blnOK As Boolean
		
		On Error GoTo Err_Renamed
		' Uses the same empty-table test as delete and print.
		If lstKaisya.Items.Item(0) = "（未登録）" Then
			strInfo = "登録デ－タはありません。"
			MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
			On Error GoTo 0
			Exit Sub
		End If
		' GetKaisyaData fills only fields 1 to 14, so the code box is set afterwards. From mode 1,
		' a code that is found moves the form to edit mode.
		blnOK = GetKaisyaData(lstKaisya.Items.Item(lstKaisya.SelectedIndex))
		D_In(mciD_CODE).Text = lstKaisya.Items.Item(lstKaisya.SelectedIndex)
	    D_In(1).Focus()
		On Error GoTo 0
		Exit Sub
		
Err_Renamed: 
		strInfo = "cmdEdit_Click ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
		MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
		On Error GoTo 0
    End Sub
	
	Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
		Dim strInfo As String
		On Error GoTo Err_Renamed
		' Escape in any input box is also routed here through D_In_KeyDown.
		Me.Close()
		On Error GoTo 0
		Exit Sub
		
Err_Renamed: 
		strInfo = "cmdExit_Click ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
		MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
		On Error GoTo 0
	End Sub
	
	Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click
		Dim strInfo As String
        Dim intRunModeSave As Short
        Dim intRet As Short

        On Error GoTo Err_Renamed
        If lstKaisya.Items.Item(0) = "（未登録）" Then
			strInfo = "登録デ－タはありません。"
			MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
			On Error GoTo 0
			Exit Sub
		End If
		' Saves the mode so the screen returns to its earlier state whether or not printing is
		' confirmed.
		intRunModeSave = mintRunMode
		mintRunMode = 4
		ModeDisp(mintRunMode, lblShow)
        strInfo = "会社コード登録一覧を発行しますか？"
        If MsgBox(strInfo, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
        Else
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            lblInfo.ForeColor = System.Drawing.Color.Blue
            lblInfo.Text = " 会社コード登録一覧　印刷中です！！"
            ' DoEvents lets the status text and wait cursor repaint before PrintKaisya runs on the
            ' UI thread.
            System.Windows.Forms.Application.DoEvents()
            intRet = PrintKaisya()
            If intRet = 0 Then
            End If
        End If
		' Clears fields 1 to 14 only when returning to new mode. In edit mode the loaded record
		' stays on screen.
		If intRunModeSave = 1 Then D_InClear(mciP_NAME_0, 14)
		mintRunMode = intRunModeSave
		ModeDisp(mintRunMode, lblShow)
		cmdAdd.Focus()
		lblInfo.ForeColor = System.Drawing.Color.Black
		lblInfo.Text = ""
		Me.Cursor = System.Windows.Forms.Cursors.Default
		On Error GoTo 0
		Exit Sub
		
Err_Renamed: 
		lblInfo.ForeColor = System.Drawing.Color.Black
		lblInfo.Text = ""
		Me.Cursor = System.Windows.Forms.Cursors.Default
        strInfo = "cmdPrint_Click ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Validates every box, asks for confirmation, then writes through SetKaisyaData. On success it
    ''' reloads the list and resets the whole form to new mode.
    ''' </summary>
    Private Sub cmdRegist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegist.Click
        Dim strInfo As String
        Dim stBuff As String
        Dim intDataRow As Short
        Dim blnOK As Boolean

        On Error GoTo Err_Renamed

        '会社コードの入力チェック
        If Trim(D_In(mciD_CODE).Text) = "" Then
            D_In(mciD_CODE).Focus()
            On Error GoTo 0
            Exit Sub
        End If

        ' Only row 0 is trimmed on both sides. Name rows keep their leading spaces, and only
        ' trailing spaces are removed later in SetKaisyaData.
        For intDataRow = mciD_CODE To 14
            If intDataRow <> mciD_CODE Then
            Else
                '会社コードの左右の空白をカット
                D_In(intDataRow).Text = Trim(D_In(intDataRow).Text)
            End If

            'データ長チェック
            If Len(mstrInFormat(intDataRow)) < AnsiLenB(D_In(intDataRow).Text) Then
                stBuff = Len(mstrInFormat(intDataRow)) / 2 'マルチバイトの時は /2をする
                stBuff = StrConv(stBuff, vbWide)
                MsgBox("データの長さを確認して下さい。" & vbCrLf & "　（漢字" & (Len(mstrInFormat(intDataRow)) / 2) & "文字以内）" & vbCrLf & " " & intDataRow & "行目のデータを確認！！", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                D_In(intDataRow).Focus()
                On Error GoTo 0
                Exit Sub
            End If
        Next intDataRow

        strInfo = "登録してよろしいですか？"
        If MsgBox(strInfo, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            ' Answering No saves nothing and moves focus to index 6, the first cover-name box.
            D_In(mciD_NAME_0).Focus()
            On Error GoTo 0
            Exit Sub
        End If
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        blnOK = SetKaisyaData(Trim(D_In(mciD_CODE).Text))
        ' SetKaisyaData has already shown its error by this point. The boxes keep their contents
        ' so the user can try again.
        If blnOK = False Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            cmdAdd.Focus()
            On Error GoTo 0
            Exit Sub
        End If
        ' Clears all 15 boxes, including the code, after the list reload.
        mintAddFlg = 0
        DataCountChk()
        D_InClear(mciD_CODE, 14)
        mintRunMode = 1
        ModeDisp(mintRunMode, lblShow)
        cmdAdd.Focus()
        Me.Cursor = System.Windows.Forms.Cursors.Default
		On Error GoTo 0
		Exit Sub
		
Err_Renamed: 
		Me.Cursor = System.Windows.Forms.Cursors.Default
        strInfo = "cmdRegist_Click ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Saves the box's current text into its Tag on entry. For patterns starting with A or a, it
    ''' turns the IME off; for K it turns it on. It sets MaxLength to the pattern length, which is 5
    ''' for the code box and 60 or 40 for names. Patterns starting with 9 or - change nothing, and
    ''' SetD_InFormat builds none of them.
    ''' </summary>
    Private Sub D_In_Enter(ByVal Sender As System.Object, ByVal e As System.EventArgs)

        On Error GoTo Err_Renamed

        Dim strInfo As String
        Dim intIndex As Integer
        Dim idx As Integer
        Dim strDType As String

        ' If the sender is not found, intIndex stays -1 and the next indexing raises an error,
        ' which is handled below.
        intIndex = -1
        For idx = 0 To D_In.GetUpperBound(0)
            If Sender.Equals(D_In(idx)) = True Then
                intIndex = idx
                Exit For
            End If
        Next

        D_In(intIndex).Tag = D_In(intIndex).Text
        strDType = VB.Left(Trim(mstrInFormat(intIndex)), 1)
        Select Case strDType
            Case "9", "-"
                '半角英数モード
            Case "A", "a"
                '半角英数モード
                D_In(intIndex).ImeMode = System.Windows.Forms.ImeMode.Off
                D_In(intIndex).MaxLength = Len(mstrInFormat(intIndex))
                D_In(intIndex).SelectionStart = 0
            Case "K"
                '漢字モードへ
                D_In(intIndex).ImeMode = System.Windows.Forms.ImeMode.[On]
                D_In(intIndex).MaxLength = Len(mstrInFormat(intIndex))
                D_In(intIndex).SelectionStart = 0
            Case Else
                '何もしない
        End Select

        On Error GoTo 0
        Exit Sub

Err_Renamed:
        strInfo = "D_In_GotFocus ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Enter or Down moves to the next box and Up moves to the previous one. Past the ends, focus
    ''' goes to the register and exit buttons. Escape closes the form through the exit handler, and
    ''' every key clears lblInfo.
    ''' </summary>
    Private Sub D_In_KeyDown(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim intKeyCode As Short = e.KeyCode
        Dim intShiftKey As Short = CShort(CInt(e.KeyData) \ &H10000)

        On Error GoTo Err_Renamed
        Dim strInfo As String
        Dim idx As Integer
        Dim intIndex As Integer

        intIndex = -1
        For idx = 0 To D_In.GetUpperBound(0)
            If Sender.Equals(D_In(idx)) = True Then
                intIndex = idx
                Exit For
            End If
        Next

        lblInfo.Text = ""
        '上下ｶｰｿﾙでの移動
        Select Case intKeyCode
            Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down
                ' For example, Down in box 14 focuses cmdRegist, while Down in box 3 focuses box
                ' 4.
                If intIndex = D_In.GetUpperBound(0) Then
                    cmdRegist.Focus()
                Else
                    D_In(intIndex + 1).Focus()
                End If
            Case System.Windows.Forms.Keys.Up
                ' Up in the code box leaves the boxes for cmdExit instead of indexing -1.
                If intIndex = mciD_CODE Then
                    cmdExit.Focus()
                Else
                    D_In(intIndex - 1).Focus()
                End If
            Case System.Windows.Forms.Keys.Escape
                cmdExit_Click(cmdExit, New System.EventArgs())
            Case Else
                '何もしない
        End Select
        On Error GoTo 0
        Exit Sub

Err_Renamed:
        strInfo = "D_In_KeyDown ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Only the code box triggers any work. The pattern switch has no action in any branch.
    ''' </summary>
    Private Sub D_In_Leave(ByVal Sender As System.Object, ByVal e As System.EventArgs)

        On Error GoTo Err_Renamed

        Dim strInfo As String
        Dim idx As Integer
        Dim intIndex As Integer
        Dim blnOK As Boolean
        Dim strDType As String

        intIndex = -1
        For idx = 0 To D_In.GetUpperBound(0)
            If Sender.Equals(D_In(idx)) = True Then
                intIndex = idx
                Exit For
            End If
        Next

        strDType = VB.Left(Trim(mstrInFormat(intIndex)), 1)
        Select Case strDType
            Case "9", "-"
                '半角数字モード(文字列が入っている時のみチェックする)

            Case "A", "a"
                '半角英数モード

            Case "K"
                '全角モード

            Case Else
                '何もしない
        End Select
        ' A code that is not blank is looked up untrimmed. A found record fills fields 1 to 14 and
        ' moves mode 1 to 2. A missing code clears fields 1 to 14 and moves mode 2 to 1.
        If intIndex = mciD_CODE Then
            If Trim(D_In(intIndex).Text) <> "" Then
                blnOK = GetKaisyaData(D_In(intIndex).Text)
                If blnOK = False Then On Error GoTo 0 : Exit Sub
            End If
        End If

        On Error GoTo 0
        Exit Sub

Err_Renamed:
        strInfo = "D_In_LostFocus ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Runs on every activation. The setup block runs only while the Tag marker from
    ''' InitilizeControls is still present.
    ''' </summary>
    Private Sub frmKaisya_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        On Error GoTo Err_Renamed

        Dim strInfo As String
        If Me.Tag = "Prease Initialize" Then

            System.Windows.Forms.Application.DoEvents()

            ' The form stays disabled with a wait cursor during setup. Both are restored after the
            ' If block and in the error path, so a failure does not leave the form disabled.
            Me.Enabled = False
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            'gIni.strUserFolder が存在するかチェック
            If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
                My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
            End If

            If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\KaisyaDB.mdb") = False Then
                '環境設定されてしない場合に　$PG_user¥KaisyaDB.mdb でなければMDBエラーが発生
                My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\KaisyaDB.mdb", gIni.strUserFolder & "\KaisyaDB.mdb", True)
            End If

            ModeDisp(mintRunMode, lblShow)

            ' Clearing the marker makes later activations skip this block and lets
            ' frmKaisya_KeyDown start handling keys.
            Me.Tag = ""
            ' Loaded once here; register and delete reload the list themselves.
            DataCountChk()
        End If
        ' Because this runs on every activation, focus goes back to cmdAdd whenever the form
        ' becomes active.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Enabled = True
        cmdAdd.Focus()

        On Error GoTo 0
        Exit Sub

Err_Renamed:
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Enabled = True
        strInfo = "Form_Activate ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Returns early while the form is disabled or not yet set up. Every listed key has an empty
    ''' case, so no key causes an action here.
    ''' </summary>
    Private Sub frmKaisya_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Dim intKeyCode As Short = eventArgs.KeyCode
        Dim intShiftKey As Short = CShort(CInt(eventArgs.KeyData) \ &H10000)

        On Error GoTo Err_Renamed

        If Me.Enabled = False Then On Error GoTo 0 : Exit Sub

        If Me.Tag = "Prease Initialize" Then On Error GoTo 0 : Exit Sub

        Select Case intKeyCode

            Case System.Windows.Forms.Keys.F1 '        ヘルプ

            Case System.Windows.Forms.Keys.F2 '        表示選択

            Case System.Windows.Forms.Keys.F3
            Case System.Windows.Forms.Keys.F4

            Case System.Windows.Forms.Keys.F5

            Case System.Windows.Forms.Keys.F6

            Case System.Windows.Forms.Keys.F7 '        プラン図No検索

            Case System.Windows.Forms.Keys.F8 '        書式指定

            Case System.Windows.Forms.Keys.F9 '        部材指定

            Case System.Windows.Forms.Keys.F10 '       抽出数量

            Case System.Windows.Forms.Keys.F11 '       計算実行

            Case System.Windows.Forms.Keys.F12 '       基本データ設定

            Case System.Windows.Forms.Keys.Up '        ↑ｷｰ

            Case System.Windows.Forms.Keys.Down '        ↓ｷｰ

            Case System.Windows.Forms.Keys.Right

            Case System.Windows.Forms.Keys.Left

            Case System.Windows.Forms.Keys.Enter

        End Select

        On Error GoTo 0
        Exit Sub

Err_Renamed:
        Dim strInfo As String = "Form_KeyDown ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0

    End Sub

    Private Sub frmKaisya_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call InitilizeControls()
    End Sub

    ''' <summary>
    ''' Shows the form modally and returns when it closes.
    ''' </summary>
    Public Sub ShowDialog_Renamed(ByRef frmParent As Form)

        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' Builds the 15 patterns that D_In_Enter and cmdRegist read. Any error is raised again to the
    ''' caller, which here is InitilizeControls during Load.
    ''' </summary>
    Private Sub SetD_InFormat()

        On Error GoTo Err_
        '入力エリアの書式情報設定

        ReDim mstrInFormat(14)

        mstrInFormat(0) = New String("A", 5)  '会社コードは英数５桁
        mstrInFormat(1) = New String("K", 60)  '会社名（プラン図用）
        mstrInFormat(2) = New String("K", 40)  '期表記１
        mstrInFormat(3) = New String("K", 40)  '期表記２
        mstrInFormat(4) = New String("K", 40)  '期表記３
        mstrInFormat(5) = New String("K", 60)  '会社名（ＰＱ計算書表記）
        mstrInFormat(6) = New String("K", 40)  '計算表紙　社名１
        mstrInFormat(7) = New String("K", 40)  '計算表紙　社名２
        mstrInFormat(8) = New String("K", 40)  '計算表紙　社名３
        mstrInFormat(9) = New String("K", 40)  '計算表紙　社名４
        mstrInFormat(10) = New String("K", 40) '計算表紙　社名５
        mstrInFormat(11) = New String("K", 40) '計算表紙　社名６
        mstrInFormat(12) = New String("K", 40) '計算表紙　社名７
        mstrInFormat(13) = New String("K", 40) '計算表紙　社名８
        mstrInFormat(14) = New String("K", 40) '計算表紙　社名９

        On Error GoTo 0
        Exit Sub

Err_:
        Err.Raise(Err.Number)

    End Sub
    ''' <summary>
    ''' Shows the mode text and colour in the given label. An unknown value blanks the text but
    ''' keeps the previous background colour.
    ''' </summary>
    Private Sub ModeDisp(ByVal intSw As Short, ByRef lblSource As System.Windows.Forms.Label)
        '処理モード表示

        On Error GoTo Err_
        Select Case intSw
            Case 1
                ' 新規
                lblSource.BackColor = System.Drawing.Color.Yellow
                lblSource.Text = " 新 規 "
            Case 2
                ' 修正
                lblSource.BackColor = System.Drawing.Color.Lime
                lblSource.Text = " 修 正 "
            Case 3
                ' 削除
                lblSource.BackColor = System.Drawing.Color.Magenta
                lblSource.Text = " 削 除 "
            Case 4
                ' 印刷
                lblSource.BackColor = System.Drawing.Color.Yellow
                lblSource.Text = " 印 刷 "
            Case Else
                ' その他
                lblSource.Text = ""
        End Select

        On Error GoTo 0
        Exit Sub

Err_:
        Err.Raise(Err.Number)

    End Sub
    ''' <summary>
    ''' Loads the row for strCode into fields 1 to 14, sets mintAddFlg, and adjusts mintRunMode. It
    ''' returns True whether or not a row is found, and False only when an error is shown.
    ''' </summary>
    Public Function GetKaisyaData(ByVal strCode As String) As Boolean

        Dim strInfo As String

        On Error GoTo Err_Renamed

        GetKaisyaData = False
        Dim sqlCmd As OleDb.OleDbCommand
        Dim intWk As Short

        'コネクション設定
        With gcnMstKaisyaDatabase
            ' The connection string is rebuilt and the connection opened on every call. Every
            ' other database method here does the same on this shared object, so each must close
            ' it before returning, or the next Open fails on an already open connection.
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & gIni.strUserFolder & "\KaisyaDB.mdb"
            .Open()
        End With

        sqlCmd = New OleDb.OleDbCommand
        sqlCmd.Connection = gcnMstKaisyaDatabase

        sqlCmd.CommandText = "SELECT * FROM tblKaisyaNew " & _
                                  "WHERE Code = ? " & _
                                  "ORDER BY Code ASC; "
        ' OleDb matches ? placeholders by position, not by parameter name, so the order of
        ' AddWithValue calls decides the binding.
        sqlCmd.Parameters.AddWithValue("@Code", strCode)

        gdbRD = sqlCmd.ExecuteReader

        If gdbRD.HasRows = False Then
            '新規入力へ
            mintAddFlg = 1
        Else
            gdbRD.Read()
            mintAddFlg = 0
            ' The code box is not touched. RTrim removes trailing padding from each column value.
            D_In(mciP_NAME_0).Text = RTrim(gdbRD!PlanName_0.ToString)
            D_In(mciK_NAME_0).Text = RTrim(gdbRD!KankiName_0.ToString)
            D_In(mciK_NAME_1).Text = RTrim(gdbRD!KankiName_1.ToString)
            D_In(mciK_NAME_2).Text = RTrim(gdbRD!KankiName_2.ToString)
            D_In(mciPQ_NAME_0).Text = RTrim(gdbRD!PQName_0.ToString)
            D_In(mciD_NAME_0).Text = RTrim(gdbRD!NAME_0.ToString)
            D_In(mciD_NAME_1).Text = RTrim(gdbRD!NAME_1.ToString)
            D_In(mciD_NAME_2).Text = RTrim(gdbRD!NAME_2.ToString)
            D_In(mciD_NAME_3).Text = RTrim(gdbRD!NAME_3.ToString)
            D_In(mciD_NAME_4).Text = RTrim(gdbRD!NAME_4.ToString)
            D_In(mciD_NAME_5).Text = RTrim(gdbRD!NAME_5.ToString)
            D_In(mciD_NAME_6).Text = RTrim(gdbRD!NAME_6.ToString)
            D_In(mciD_NAME_7).Text = RTrim(gdbRD!NAME_7.ToString)
            D_In(mciD_NAME_8).Text = RTrim(gdbRD!NAME_8.ToString)
        End If

        gdbRD.Close()
        gcnMstKaisyaDatabase.Close()

        ' For example, in mode 1 a found code gives flag 0, so the mode becomes 2. In mode 2 a
        ' missing code gives flag 1, so the mode becomes 1. Modes 3 and 4 pass through unchanged.
        Select Case mintRunMode
            Case 1 '新規入力
                mintRunMode = IIf(mintAddFlg = 0, 2, 1)
                ModeDisp(mintRunMode, lblShow)
            Case 2
                mintRunMode = IIf(mintAddFlg = 1, 1, 2)
                ModeDisp(mintRunMode, lblShow)
        End Select

        ' For a new code, fields 1 to 14 are blanked so values from the previously shown record do
        ' not carry over into the new one.
        If mintAddFlg = 1 Then
            For intWk = 1 To 14
                D_In(intWk).Text = ""
                D_In(intWk).Tag = ""
            Next
        End If

        GetKaisyaData = True
        On Error GoTo 0
        Exit Function

Err_Renamed:
        strInfo = "GetKaisyaData ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        If gcnMstKaisyaDatabase.State = ConnectionState.Open Then gcnMstKaisyaDatabase.Close()
        On Error GoTo 0
        Exit Function

    End Function
    ''' <summary>
    ''' Clears Text and Tag for an inclusive index range. For example, (1, 14) keeps the code box
    ''' and (0, 14) clears all fifteen boxes.
    ''' </summary>
    Public Sub D_InClear(ByVal intStart As Short, ByVal intEnd As Short)

        On Error GoTo Err_

        Dim intWk As Short

        For intWk = intStart To intEnd
            D_In(intWk).Text = ""
            D_In(intWk).Tag = ""
        Next
        On Error GoTo 0
        Exit Sub

Err_:
        Err.Raise(Err.Number)

    End Sub
    ''' <summary>
    ''' Refills lstKaisya with every code in ascending order and returns how many were added.
    ''' Callers in this form ignore the result.
    ''' </summary>
    Public Function DataCountChk() As Short
        Dim strInfo As String
        Dim stBuff(10) As String

        On Error GoTo Err_Renamed

        DataCountChk = 0

        '会社コード読込み
        Dim sqlCmd As OleDb.OleDbCommand

        'コネクション設定
        With gcnMstKaisyaDatabase
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & gIni.strUserFolder & "\KaisyaDB.mdb"
            .Open()
        End With

        sqlCmd = New OleDb.OleDbCommand
        sqlCmd.Connection = gcnMstKaisyaDatabase

        '　　リストボックスに投入

        lstKaisya.Items.Clear()

        sqlCmd.CommandText = "SELECT Code FROM tblKaisyaNew ORDER BY Code"
        gdbRD = sqlCmd.ExecuteReader

        ' For an empty table, it adds only the placeholder, sets no selection, and returns 0.
        If gdbRD.HasRows = False Then
            lstKaisya.Items.Add("（未登録）")
            gdbRD.Close()
            gcnMstKaisyaDatabase.Close()
            Exit Function
        End If

        Do While gdbRD.Read = True
            lstKaisya.Items.Add(gdbRD!Code.ToString)
            DataCountChk = DataCountChk + 1
        Loop

        gdbRD.Close()

        ' Selecting the first code gives edit and delete a valid SelectedIndex to read.
        lstKaisya.SelectedIndex = 0

        gcnMstKaisyaDatabase.Close()

        On Error GoTo 0
        Exit Function
Err_Renamed:
        strInfo = "DataCountChk ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        gcnMstKaisyaDatabase.Close()
        On Error GoTo 0

    End Function
    ''' <summary>
    ''' Replaces the row for strCode with the screen contents by deleting it, inserting a bare row
    ''' with that code, and then updating the bare row. It returns True on success; on an error it
    ''' shows the message, closes the connection, and returns False.
    ''' </summary>
    Public Function SetKaisyaData(ByVal strCode As String) As Boolean
        Dim strInfo As String
        Dim stBuff(14) As String
        Dim intIdx As Short
        Dim intDataRow As Short
        On Error GoTo Err_Renamed

        SetKaisyaData = False
        Dim sqlCmd As OleDb.OleDbCommand

        'コネクション設定
        With gcnMstKaisyaDatabase
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & gIni.strUserFolder & "\KaisyaDB.mdb"
            .Open()
        End With

        sqlCmd = New OleDb.OleDbCommand
        sqlCmd.Connection = gcnMstKaisyaDatabase
        '削除してから書込む?
        '　　１．会社コード
        '　　２．会社名（プラン図用）
        '　　３．期表記（表）
        '　　４．会社名（計算書用）
        '　　５．計算表紙 会社名１(上)
        '　　６．計算表紙 会社名２(中)
        '　　７．計算表紙 会社名３(下)

        sqlCmd.CommandText = "DELETE FROM tblKaisyaNew " & _
                                  "WHERE Code = ?"
        sqlCmd.Parameters.AddWithValue("@Code", strCode)
        ' Deleting first makes registering behave the same for new and existing codes.
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Parameters.Clear()

        '同じcode の新規レコード書込み
        sqlCmd.CommandText = "INSERT INTO tblKaisyaNew (Code) " & _
                                  "VALUES (?)"
        sqlCmd.Parameters.AddWithValue("@Code", strCode)
        sqlCmd.ExecuteNonQuery()
        sqlCmd.Parameters.Clear()

        ' SET Code=? is a fixed first assignment, so each optional clause below can start with a
        ' comma.
        sqlCmd.CommandText = "UPDATE tblKaisyaNew SET Code=?"
        sqlCmd.Parameters.AddWithValue("@Code", strCode)

        ' Blank NAME boxes are left out of the statement, so those columns keep whatever the
        ' freshly inserted row holds. Parameters are added in the same order as their
        ' placeholders.
        If RTrim(D_In(mciD_NAME_0).Text) <> "" Then sqlCmd.CommandText = sqlCmd.CommandText & " , NAME_0=?" : sqlCmd.Parameters.AddWithValue("@NAME_0", RTrim(D_In(mciD_NAME_0).Text))
        If RTrim(D_In(mciD_NAME_1).Text) <> "" Then sqlCmd.CommandText = sqlCmd.CommandText & " , NAME_1=?" : sqlCmd.Parameters.AddWithValue("@NAME_1", RTrim(D_In(mciD_NAME_1).Text))
        If RTrim(D_In(mciD_NAME_2).Text) <> "" Then sqlCmd.CommandText = sqlCmd.CommandText & " , NAME_2=?" : sqlCmd.Parameters.AddWithValue("@NAME_2", RTrim(D_In(mciD_NAME_2).Text))
        If RTrim(D_In(mciD_NAME_3).Text) <> "" Then sqlCmd.CommandText = sqlCmd.CommandText & " , NAME_3=?" : sqlCmd.Parameters.AddWithValue("@NAME_3", RTrim(D_In(mciD_NAME_3).Text))
        If RTrim(D_In(mciD_NAME_4).Text) <> "" Then sqlCmd.CommandText = sqlCmd.CommandText & " , NAME_4=?" : sqlCmd.Parameters.AddWithValue("@NAME_4", RTrim(D_In(mciD_NAME_4).Text))
        If RTrim(D_In(mciD_NAME_5).Text) <> "" Then sqlCmd.CommandText = sqlCmd.CommandText & " , NAME_5=?" : sqlCmd.Parameters.AddWithValue("@NAME_5", RTrim(D_In(mciD_NAME_5).Text))
        If RTrim(D_In(mciD_NAME_6).Text) <> "" Then sqlCmd.CommandText = sqlCmd.CommandText & " , NAME_6=?" : sqlCmd.Parameters.AddWithValue("@NAME_6", RTrim(D_In(mciD_NAME_6).Text))
        If RTrim(D_In(mciD_NAME_7).Text) <> "" Then sqlCmd.CommandText = sqlCmd.CommandText & " , NAME_7=?" : sqlCmd.Parameters.AddWithValue("@NAME_7", RTrim(D_In(mciD_NAME_7).Text))
        If RTrim(D_In(mciD_NAME_8).Text) <> "" Then sqlCmd.CommandText = sqlCmd.CommandText & " , NAME_8=?" : sqlCmd.Parameters.AddWithValue("@NAME_8", RTrim(D_In(mciD_NAME_8).Text))
        ' These five columns are always written, even when blank, and the code is bound last for
        ' WHERE. For example, with only NAME_0 and NAME_3 filled in, the values bound are Code,
        ' NAME_0, NAME_3, the three KankiName values, PlanName_0, PQName_0 and WhereCode, which is
        ' nine in all.
        sqlCmd.CommandText = sqlCmd.CommandText & ", KankiName_0=?, " & _
                                                  "KankiName_1=?, " & _
                                                  "KankiName_2=?, " & _
                                                  "PlanName_0=?, " & _
                                                  "PQName_0=? " & _
                                    "WHERE Code=?"
        sqlCmd.Parameters.AddWithValue("@KankiName_0", RTrim(D_In(mciK_NAME_0).Text))
        sqlCmd.Parameters.AddWithValue("@KankiName_1", RTrim(D_In(mciK_NAME_1).Text))
        sqlCmd.Parameters.AddWithValue("@KankiName_2", RTrim(D_In(mciK_NAME_2).Text))
        sqlCmd.Parameters.AddWithValue("@PlanName_0", RTrim(D_In(mciP_NAME_0).Text))
        sqlCmd.Parameters.AddWithValue("@PQName_0", RTrim(D_In(mciPQ_NAME_0).Text))
        sqlCmd.Parameters.AddWithValue("@WhereCode", strCode)
        sqlCmd.ExecuteNonQuery()

        gcnMstKaisyaDatabase.Close()

        SetKaisyaData = True
        On Error GoTo 0
        Exit Function

Err_Renamed:
        strInfo = "SetKaisyaData ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        gcnMstKaisyaDatabase.Close()
        On Error GoTo 0

    End Function
    ''' <summary>
    ''' Deletes every row with the given code. It returns True even when no row matched, and False
    ''' only when an error is shown.
    ''' </summary>
    Public Function DelKaisyaData(ByVal strCode As String) As Boolean

        Dim strInfo As String
        On Error GoTo Err_Renamed

        DelKaisyaData = False
        Dim sqlCmd As OleDb.OleDbCommand

        'コネクション設定
        With gcnMstKaisyaDatabase
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;" & "Data Source=" & gIni.strUserFolder & "\KaisyaDB.mdb"
            .Open()
        End With

        sqlCmd = New OleDb.OleDbCommand
        sqlCmd.Connection = gcnMstKaisyaDatabase

        sqlCmd.CommandText = "DELETE FROM tblKaisyaNew " & _
                                  "WHERE Code = ?"
        sqlCmd.Parameters.AddWithValue("@Code", strCode)
        sqlCmd.ExecuteNonQuery()
        gcnMstKaisyaDatabase.Close()

        DelKaisyaData = True
        On Error GoTo 0
        Exit Function

Err_Renamed:
        strInfo = "DelKaisyaData ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strInfo, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        gcnMstKaisyaDatabase.Close()
        On Error GoTo 0

    End Function
    ''' <summary>
    ''' cmdPrint calls this only after the user confirms, with the wait cursor and status text
    ''' already shown, and compares the result with 0.
    ''' </summary>
    Public Function PrintKaisya() As Short
        '  専用 製品版では動作保証はしない
    End Function
End Class
