' Lets the user load and save the header and remark lines for a quotation (type "MITU") or a
' delivery-date reply sheet. The database depends on mstrType: "MITU" uses gcnDatabase, and any
' other type uses the connection opened by MstHead_Open. InitilizeControls must run first, because
' it fills the D_In, D_InK, optHyoshi and lblStyle control arrays and the nine pattern entries
' that the handlers index into. Choosing a pattern in cboPtn reads that pattern's tbl_Bikou rows
' into D_In(7) to D_In(15). Registering validates all sixteen boxes, updates tbl_FORM, tbl_Head
' and the nine tbl_Bikou rows, saves company data through SetKaisyaData, and closes the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class frmSyoki
    Inherits System.Windows.Forms.Form

    '種類　"MITU":見積書
    '       "NOUKI":納期回答書

    'WebFANPlanning納期回答書システム" を を使って
    '品名等を　表に記載する内容の登録、更新を行う

#Region "Windows フォーム デザイナで生成されたコード "
    ''' <summary>
    ''' Designer-held controls; the numbered lblStyle_n labels are gathered into the lblStyle array
    ''' by InitilizeControls so they can be reached by index.
    ''' </summary>
    Public WithEvents lblStatic_5 As System.Windows.Forms.Label
    Public WithEvents lblPtn As System.Windows.Forms.Label
    Public WithEvents lblFontStyle As System.Windows.Forms.Label
    Public WithEvents lblStyle_8 As System.Windows.Forms.Label
    Public WithEvents lblStyle_7 As System.Windows.Forms.Label
    Public WithEvents lblStyle_6 As System.Windows.Forms.Label
    Public WithEvents lblStyle_5 As System.Windows.Forms.Label
    Public WithEvents lblStyle_4 As System.Windows.Forms.Label
    Public WithEvents lblStyle_3 As System.Windows.Forms.Label
    Public WithEvents lblStyle_2 As System.Windows.Forms.Label
    Public WithEvents lblStyle_1 As System.Windows.Forms.Label
    Public WithEvents lblStyle_0 As System.Windows.Forms.Label
    Public WithEvents cmdPatRead As System.Windows.Forms.Button
#End Region

    ''' <summary>
    ''' Returns True only when the form is visible and SetD_strInFormatS ran without error. A hidden
    ''' form returns False without calling it, and any runtime error shows a message box and also
    ''' leaves the result False.
    ''' </summary>
    Private Function InitializeForm() As Boolean
        On Error GoTo InitializeForm_Error

        InitializeForm = False

        If Me.Visible = False Then Exit Function

        SetD_strInFormatS()
        InitializeForm = True

        On Error GoTo 0
        Exit Function

InitializeForm_Error:
        MsgBox("InitializeForm ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number), MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, My.Application.Info.Title)
        On Error GoTo 0
        Exit Function

    End Function
    ''' <summary>
    ''' Binds the designer's separately named controls into indexed arrays so other handlers can
    ''' loop over them by number. D_InK starts at 1, and D_In(7) to D_In(15) are the remark lines
    ''' that map to tbl_Bikou RecNo 1 to 9.
    ''' </summary>
    Private Sub InitilizeControls()
        '配列を初期化

        '表紙データ用　上の方
        D_In(0) = D_In_0
        D_In(1) = D_In_1
        D_In(2) = D_In_2
        D_In(3) = D_In_3
        D_In(4) = D_In_4
        D_In(5) = D_In_5
        D_In(6) = D_In_6

        '表紙データ用　下の方
        D_In(7) = D_In_7
        D_In(8) = D_In_8
        D_In(9) = D_In_9
        D_In(10) = D_In_10
        D_In(11) = D_In_11
        D_In(12) = D_In_12
        D_In(13) = D_In_13
        D_In(14) = D_In_14
        D_In(15) = D_In_15

        '標準表示を選択
        D_InK(1) = D_InK_1
        D_InK(2) = D_InK_2
        D_InK(3) = D_InK_3
        D_InK(4) = D_InK_4
        D_InK(5) = D_InK_5
        D_InK(6) = D_InK_6
        D_InK(7) = D_InK_7
        D_InK(8) = D_InK_8
        '  2009.04.27　追加
        D_InK(9) = D_InK_9

        optHyoshi(0) = optHyoshi_0
        optHyoshi(1) = optHyoshi_1

        '32_MstHeadデータベースを開く
        OpenMstDB()

        'パターン選択用コンボボックスにデータを登録する
        With cboPtn
            .Items.Add("パターン１")
            .Items.Add("パターン２")
            .Items.Add("パターン３")
            .Items.Add("パターン４")
            .Items.Add("パターン５")
            .Items.Add("パターン６")
            .Items.Add("パターン７")
            .Items.Add("パターン８")
            .Items.Add("パターン９")
        End With

        '色選択ラベル配列
        lblStyle(0) = lblStyle_0
        lblStyle(1) = lblStyle_1
        lblStyle(2) = lblStyle_2
        lblStyle(3) = lblStyle_3
        lblStyle(4) = lblStyle_4
        lblStyle(5) = lblStyle_5
        lblStyle(6) = lblStyle_6
        lblStyle(7) = lblStyle_7
        lblStyle(8) = lblStyle_8

        fraHyoshi.Visible = False

        ' cmdPatRead is placed exactly over cmdEdit and hidden, so the two share one position with
        ' only cmdEdit visible.
        With cmdPatRead
            .Top = cmdEdit.Top
            .Left = cmdEdit.Left
            .Visible = False
        End With

        lblPtn.Text = "使用パターン選択"

    End Sub

    ''' <summary>
    ''' Reloads the nine remark boxes from tbl_Bikou for the chosen pattern, restoring each line's
    ''' text, color and font style, and stores the pattern number in mintPtnNo for cmdRegist_Click
    ''' to use.
    ''' </summary>
    Private Sub cboPlan_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPtn.SelectedIndexChanged

        '選択パターンで選択されたパターン番号

        '使用パッケージ表示用ステータスバー（見やすくするため）
        Dim strStatus(15) As String

        Dim wrkCom As System.Data.OleDb.OleDbCommand
        Dim wrkColCnt As Short 'サーチコラム
        Dim wrkColNm As String 'コラム名
        Dim wrkCode As String
        Dim wrkFont As Short


        '選択パターンで選択されたパターン番号
        '2007/08/01 自動的に計算機が選択等更新ボタンを押される事件
        If CType(Me.Tag, String) <> "" Then
            Exit Sub
        End If

        ' SelectedIndex is zero-based, so the first item "パターン１" gives pattern 1 and the ninth
        ' gives 9.
        mintPtnNo = cboPtn.SelectedIndex + 1

        '2008/02/28
        'パターン番号に対応する資材情報読込（tbl_Info)
        '表紙文は、資材ごとに固有です。

        wrkCom = New OleDb.OleDbCommand

        ' Non-"MITU" types open the master head connection here and close it after reading, so the
        ' open and the close below must stay paired.
        If mstrType = "MITU" Then
            '見積書登録データ
            wrkCom.Connection = gcnDatabase
        Else
            '納期回答書選択データ
            MstHead_Open()
            wrkCom.Connection = gcnMstHeadDatabase
        End If

        'DBコラムサーチ用変数初期化
        wrkColCnt = 0
        wrkColNm = ""
        wrkFont = 0

        '表紙文データ REC読取り

        wrkCom.CommandText = "SELECT * FROM tbl_Bikou Where Pat_No=" & mintPtnNo & " Order By Pat_No,RecNo"

        ' All nine remark boxes are blanked and reset to black with style 0 first, so lines with
        ' no row for this pattern don't keep the text or look of the previous pattern.
        For wrkColCnt = 7 To 15
            D_In(wrkColCnt).Text = ""
            FontColor_Chg(D_In(wrkColCnt), "Black", CShort(0))
        Next
        wrkColCnt = 0

        gdbRDHead = wrkCom.ExecuteReader

        'データあり？
        If gdbRDHead.HasRows = False Then
            'データ無し
        Else
            'データ有り

            Do While gdbRDHead.Read

                ' RecNo 1 to 9, as written by cmdRegist_Click, maps onto boxes 7 to 15. For
                ' example, RecNo 3 gives index 9, which is D_In(9).
                wrkColCnt = CIntSafty(gdbRDHead("RecNo").ToString) + 6
                D_In(wrkColCnt).Text = RTrim(gdbRDHead("Bikou").ToString)
                wrkCode = gdbRDHead("ColorCodeName").ToString
                wrkFont = CIntSafty(gdbRDHead("Font_Style").ToString)

                ' The stored color name and numeric style code are passed back to FontColor_Chg to
                ' restore how the line looked when it was saved.
                FontColor_Chg(D_In(wrkColCnt), wrkCode, CShort(wrkFont))

            Loop

        End If

        gdbRDHead.Close()

        If mstrType = "MITU" Then
        Else
            '納期回答書データ
            gcnMstHeadDatabase.Close()
        End If


        'フォーカスが取れないケースがあるので stop -----
        On Error Resume Next
        'フォーカス移動
        D_In(7).Focus()
        On Error GoTo 0
        'フォーカスが取れないケースがあるので stop -----
    End Sub

    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        On Error GoTo cmdExit_Click_Error

        Me.Close()
        On Error GoTo 0
        Exit Sub

cmdExit_Click_Error:
        MsgBox("cmdExit_Click ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number), MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, My.Application.Info.Title)
        On Error GoTo 0


    End Sub

    ''' <summary>
    ''' Trims and length-checks every box, requires a company code, asks for confirmation, then
    ''' writes tbl_FORM, tbl_Head and tbl_Bikou before handing the company code to SetKaisyaData.
    ''' </summary>
    Private Sub cmdRegist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegist.Click
        'マスタ登録　見積全体込め用/納期回答書
        On Error GoTo cmdRegist_Click_ERROR

        Dim Save_fno As Short

        Dim wrkString1 As String
        Dim DB_Flg As Boolean  'フラグ
        Dim DB_RC As Boolean


        '余分なスペース削除　及び削除
        Dim comm As System.Data.OleDb.OleDbCommand
        Dim ColorCd As String
        Dim Font_Style As String
        Dim mintFontSt As Short
        Dim wrki As Short


        ' Indices 4 to 12 are only right-trimmed, so spaces typed at the start of those lines are
        ' saved; every other box is trimmed on both sides.
        For wrki = 0 To 15 Step 1

            Select Case wrki
                Case 4, 5, 6, 7, 8, 9, 10, 11, 12
                    D_In(wrki).Text = RTrim(D_In(wrki).Text)
                Case Else
                    D_In(wrki).Text = Trim(D_In(wrki).Text)

            End Select

            '入力された文字数が入力可能上限を超えている場合にはエラー処理
            If Len(strInFormatS(wrki)) < AnsiLenB(D_In(wrki).Text) Then
                wrkString1 = ("入力した文字数が長すぎます。")
                MsgBox(wrkString1, MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "登録ﾁｪｯｸ")
                D_In(wrki).Focus()
                ' Jumping to ERR_EXIT skips the runtime-error message, because the user has
                ' already been told why the save stopped.
                GoTo ERR_EXIT
            End If

            Select Case wrki

                ' The remark boxes also have a fixed cap of 50 characters by Len, checked after
                ' the format limit.
                Case 7, 8, 9, 10, 11, 12, 13, 14, 15
                    If Len(D_In(wrki).Text) > 50 Then
                        wrkString1 = ("入力した文字数が長すぎます。")
                        MsgBox(wrkString1, MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, "登録ﾁｪｯｸ")
                        D_In(wrki).Focus()
                        GoTo ERR_EXIT
                    End If

                Case Else

            End Select
        Next
        '会社コードがブランクで、次のフィールドに移項した時の処理。(余計なブランクデータの挿入をしない。)
        If Trim(txtCode.Text) = "" Then
            wrkString1 = ("会社コードは必須です。必ず入力して下さい。")
            MsgBox(wrkString1, MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation)
            txtCode.Focus()
            GoTo ERR_EXIT
        Else
            txtCode.Text = Trim(txtCode.Text)
        End If

        '登録処理 お客様に更新の確認処理を行う
        wrkString1 = "登録してよろしいですか？"

        ' DefaultButton2 makes No the default, so pressing Enter cancels, and nothing is written
        ' unless Yes is chosen.
        If MsgBox(wrkString1, MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo, "見積表紙登録") = MsgBoxResult.Yes Then
            'データベースオープン
            comm = New OleDb.OleDbCommand


            'in　order の登録及び更新

            If mstrType = "MITU" Then
                '見積書登録データ
                comm.Connection = gcnDatabase
            Else
                '納期回答書選択データ
                MstHead_Open()
                comm.Connection = gcnMstHeadDatabase
            End If

            'でーた更新開始

            '2008/06/27
            '納期回答及び見積の判定にWHERE条件をくわえる。
            comm.CommandText = "UPDATE tbl_FORM SET Form_Ptn=0"

            '選択されている納期
            If optHyoshi(0).Checked = True Then
                comm.CommandText = comm.CommandText & " ,Nouki_Sw=0"
            Else
                comm.CommandText = comm.CommandText & " ,Nouki_Sw=1"
            End If
            '会社コード（ユニーク）
            comm.CommandText = comm.CommandText & " ,Kaisya_Code=?"
            ' OleDb matches ? placeholders by position, not by name, so each AddWithValue must
            ' follow the order in which the ? marks are appended to CommandText.
            comm.Parameters.AddWithValue("Kaisya_Code", Trim(txtCode.Text))
            'パターンNO
            comm.CommandText = comm.CommandText & " ,Select_Pat_No=" & mintPtnNo


            '納期
            '会社コードー
            comm.CommandText = comm.CommandText & " WHERE Form_Ptn=0"

            '更新処理
            comm.ExecuteNonQuery()
            ' The same command object is reused for every statement, so its parameters are cleared
            ' after each execute; otherwise they would be sent with the next statement.
            comm.Parameters.Clear()


            '2008/02/28
            '表紙用データtbl_Headの登録、更新
            comm.CommandText = "SELECT * FROM tbl_Head"

            ' Only whether tbl_Head has any rows matters here, and the reader is closed at once
            ' because the connection is needed for the next command.
            gdbRDHead = comm.ExecuteReader

            '初期データ用（レコード０が初期値 save file no は０）
            DB_Flg = gdbRDHead.HasRows

            gdbRDHead.Close()

            '表紙　入力データ
            If DB_Flg = False Then
                '初期登録処理 REC0に初期値を書き込み
                comm.CommandText = "INSERT INTO tbl_Head (RecNo) values(1)"
                ' On an empty table, this row gives the following UPDATE ... WHERE RecNo=1
                ' something to match; without it the header fields would not be saved.
                comm.ExecuteNonQuery()
            Else
            End If

            ' Boxes 0 to 3 are fully trimmed and boxes 4 to 6 only right-trimmed, matching the
            ' validation loop, with seven ? parameters added in placeholder order.
            comm.CommandText = "UPDATE tbl_Head SET RecNo=1"

            comm.CommandText = comm.CommandText & " ,BASHO_0=?"
            comm.Parameters.AddWithValue("BASHO_0", Trim(D_In(0).Text))
            comm.CommandText = comm.CommandText & " ,BASHO_1=?"
            comm.Parameters.AddWithValue("BASHO_1", Trim(D_In(1).Text))
            comm.CommandText = comm.CommandText & " ,UNCHIN_0=?"
            comm.Parameters.AddWithValue("UNCHIN_0", Trim(D_In(2).Text))
            comm.CommandText = comm.CommandText & " ,UNCHIN_1=?"
            comm.Parameters.AddWithValue("UNCHIN_1", Trim(D_In(3).Text))
            comm.CommandText = comm.CommandText & " ,KIGEN=?"
            comm.Parameters.AddWithValue("KIGEN", RTrim(D_In(4).Text))
            comm.CommandText = comm.CommandText & " ,JOKEN_0=?"
            comm.Parameters.AddWithValue("JOKEN_0", RTrim(D_In(5).Text))
            comm.CommandText = comm.CommandText & " ,JOKEN_1=?"
            comm.Parameters.AddWithValue("JOKEN_1", RTrim(D_In(6).Text))

            comm.CommandText = comm.CommandText & " WHERE RecNo=1"

            On Error GoTo cmdRegist_Click_ERROR

            comm.ExecuteNonQuery()
            comm.Parameters.Clear()

            'BIKOU ---
            ColorCd = ""
            Font_Style = ""
            mintFontSt = 0

            ' Each remark box becomes RecNo wrki - 6, so boxes 7 to 15 are rows 1 to 9 of the
            ' current pattern. A missing row is inserted first so the UPDATE always has a target.
            For wrki = 7 To 15 Step 1
                'Bikou table check　&　重複データ時の登録処理 start---

                'Bikou table ステータス表示
                comm.CommandText = "SELECT * FROM tbl_Bikou"
                comm.CommandText = comm.CommandText & " WHERE Pat_No=" & mintPtnNo
                comm.CommandText = comm.CommandText & " AND RecNo=" & wrki - 6

                gdbRDHead = comm.ExecuteReader
                DB_Flg = gdbRDHead.HasRows
                gdbRDHead.Close()

                'データ存在チェック　データなしの場合はレコード挿入
                If DB_Flg = False Then

                    '表紙用データtbl_bikoutableの登録 (無いとき) 
                    comm.CommandText = "INSERT INTO tbl_Bikou (Pat_No,RecNo) values(" & mintPtnNo & "," & wrki - 6 & ")"
                    comm.ExecuteNonQuery()

                Else

                    '表紙データの　UPDATE は　continue 処理 start ---

                End If
                '重複データ時の登録処理 end----

                '表紙用データtbl_bikou_tableの更新
                '主キー識別用 Pat_No　と　RecNo　フィールドは初期レコード挿入処理（存在しない場合）でセット済み

                comm.CommandText = "UPDATE tbl_Bikou SET Pat_No=" & mintPtnNo
                comm.CommandText = comm.CommandText & " ,RecNo=" & wrki - 6
                comm.CommandText = comm.CommandText & " ,Bikou=?"
                comm.Parameters.AddWithValue("Bikou", RTrim(D_In(wrki).Text))

                ' Only Red, Blue and Magenta are kept. Any other fore color, including one whose
                ' Name is not a known color name, is saved as Black.
                ColorCd = D_In(wrki).ForeColor.Name
                Select Case ColorCd
                    Case "Red"
                    Case "Blue"
                    Case "Magenta"
                    Case Else
                        ColorCd = "Black"
                End Select
                comm.CommandText = comm.CommandText & " ,ColorCodeName='" & ColorCd & "'"

                ' Under Option Strict Off the FontStyle value becomes its numeric text. The stored
                ' code swaps bold and italic: Regular 0 saves as 0, Italic 2 as 1, Bold 1 as 2,
                ' and Bold plus Italic 3 as 3. Any combination with Underline or Strikeout falls
                ' to 0.
                Font_Style = D_In(wrki).Font.Style
                Select Case Font_Style

                    Case "0"
                        mintFontSt = 0

                    Case 2
                        mintFontSt = 1

                    Case 1
                        mintFontSt = 2

                    Case "3"
                        mintFontSt = 3

                    Case Else
                        mintFontSt = 0

                End Select

                comm.CommandText = comm.CommandText & " ,Font_Style=" & mintFontSt & ""
                comm.CommandText = comm.CommandText & " WHERE Pat_No=" & mintPtnNo
                comm.CommandText = comm.CommandText & " AND RecNo=" & wrki - 6

                On Error GoTo cmdRegist_Click_ERROR
                comm.ExecuteNonQuery()
                comm.Parameters.Clear()

            Next

            ' The master head connection opened above for non-"MITU" types is closed here, before
            ' SetKaisyaData is called.
            If mstrType = "MITU" Then
            Else
                '納期回答書データ
                gcnMstHeadDatabase.Close()
            End If

            '20080627
            '会社情報の登録処理
            DB_RC = SetKaisyaData(txtCode.Text)
            ' If the company data fails to save, focus returns to the code box and the form stays
            ' open. The table writes already executed above are not undone.
            If DB_RC = False Then
                txtCode.Focus()
                GoTo ERR_EXIT
            End If

            ' Setting Tag before Close makes cboPtn's handler ignore any index change raised while
            ' the form closes.
            Me.Tag = cmdRegist.Name
            On Error Resume Next
            ' Errors are ignored here because the connection was already closed above for
            ' non-"MITU" types.
            gcnMstHeadDatabase.Close()

            On Error GoTo 0

            Me.Close()

        End If

        On Error GoTo 0
        Exit Sub

' Any runtime error in the save path lands here and shows its number and text. Statements already
' executed stay in the database.
cmdRegist_Click_ERROR:
        MsgBox("cmdRegist_Click ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number), MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, My.Application.Info.Title)

        On Error Resume Next '2008/05/31 add   環境不良時の書き込み失敗対応）
        FileClose(Save_fno)
' Validation failures jump here directly, skipping the message box and leaving the form open for
' correction.
ERR_EXIT:

        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Handles cmdEdit's click: it opens frmEdit modally and disposes it once that dialog closes.
    ''' </summary>
    Private Sub cmdRegistBikou_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click

        frmEdit.ShowDialog()
        frmEdit.Dispose()


    End Sub

    ''' <summary>
    ''' On entering any of the sixteen boxes, sets IME mode and MaxLength from that box's
    ''' strInFormatS entry, using the entry's first non-blank character.
    ''' </summary>
    Private Sub D_In_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles D_In_0.Enter, D_In_1.Enter, D_In_2.Enter, D_In_3.Enter, D_In_4.Enter, D_In_5.Enter, D_In_6.Enter, D_In_7.Enter, D_In_8.Enter, D_In_9.Enter, D_In_10.Enter, D_In_11.Enter, D_In_12.Enter, D_In_13.Enter, D_In_14.Enter, D_In_15.Enter

        Dim Index As Short = Array.IndexOf(D_In, eventSender)
        ' Enter can fire before InitilizeControls has filled D_In; IndexOf then returns -1 and
        ' nothing is changed.
        If Index < 0 Then Exit Sub '配列の設定（初回 Activated）前
        Dim CursorPos As Short
        Dim strMsg As String
        On Error GoTo D_In_GotFocus_Error

        ' The text the box held on entry is kept in its Tag.
        D_In(Index).Tag = D_In(Index).Text
        ' The format code is "9" or "-" for numeric and "A" or "a" for half-width, both with the
        ' IME off, or "K" with the IME on. Any other first character leaves the box unchanged.
        Select Case VB.Left(VB.Trim(strInFormatS(Index)), 1)
            Case "9", "-"
                '文字入力モード 半角
                '文字数制限
                '入力文字を中央ぞろえ
                D_In(Index).ImeMode = System.Windows.Forms.ImeMode.Off
                ' MaxLength is the full length of the format string, spaces included.
                D_In(Index).MaxLength = Len(strInFormatS(Index))

                D_In(Index).Text = VB.Trim(D_In(Index).Text)
                '入力位置を先頭に
                D_In(Index).SelectionStart = 0
                ' Places the caret just before the first decimal point. For example, "12.50" gives
                ' InStr 3, so SelectionStart becomes 2; without a dot the caret stays at 0.
                CursorPos = InStr(D_In(Index).Text, ".")
                If CursorPos <> 0 Then
                    CursorPos = CursorPos - 1
                    D_In(Index).SelectionStart = CursorPos
                End If
            Case "A", "a"
                '変更点
                '文字入力モード 半角
                '文字数制限
                '入力文字を中央ぞろえ
                D_In(Index).ImeMode = System.Windows.Forms.ImeMode.Off
                D_In(Index).MaxLength = Len(strInFormatS(Index))

                D_In(Index).Text = VB.Trim(D_In(Index).Text)
                '入力位置を先頭に
                D_In(Index).SelectionStart = 0
            Case "K"
                '変更点
                '文字入力モード 全角
                '文字数制限
                '入力文字を中央ぞろえ
                D_In(Index).ImeMode = System.Windows.Forms.ImeMode.On
                ' Unlike the other two modes, the text is not trimmed here, so leading spaces in
                ' these boxes remain.
                D_In(Index).MaxLength = Len(strInFormatS(Index))
                '入力位置を先頭に
                D_In(Index).SelectionStart = 0
            Case Else
        End Select

        On Error GoTo 0
        Exit Sub

D_In_GotFocus_Error:
        strMsg = "D_In_GotFocus ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OKOnly, My.Application.Info.Title)
        On Error GoTo 0

    End Sub
End Class
