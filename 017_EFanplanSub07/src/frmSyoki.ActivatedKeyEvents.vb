' Runs the initial-settings form: Load puts the "Prease Initialize" marker in Tag, and the first
' Activated after that reads SUB07.DAT from the user folder. It then picks the work database (type
' MITU) or the header master database, and fills the code box, pattern choice and D_In lines from
' tbl_FORM, tbl_Head and tbl_Bikou. When the file's type or number can't be used, or the user
' closes the window, the file is rewritten to hold only "-9". Key handlers move focus down and up
' through D_In and txtCode toward cmdRegist and cmdExit, and the form-level key handler does
' nothing until loading is over.
Option Strict Off
Option Explicit On
Partial Friend Class frmSyoki
    Inherits System.Windows.Forms.Form

    '備考

    '表示
    '法令名

    Private Sub D_In_KeyDown(ByVal Sender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles D_In_0.KeyDown, D_In_1.KeyDown, D_In_10.KeyDown, D_In_11.KeyDown, D_In_12.KeyDown, D_In_13.KeyDown, D_In_14.KeyDown, D_In_15.KeyDown, D_In_2.KeyDown, D_In_3.KeyDown, D_In_4.KeyDown, D_In_5.KeyDown, D_In_6.KeyDown, D_In_7.KeyDown, D_In_8.KeyDown, D_In_9.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim sKey As String
        Dim Index As Short

        Index = 0
        ' The sender's control name sets Index; a sender whose name matches none of the cases
        ' keeps Index 0.
        Dim sName As String = Sender.name
        On Error GoTo LabelD_In_KeyDown
        Select Case sName
            Case "D_In_0"
                Index = 0
            Case "D_In_1"
                Index = 1
            Case "D_In_2"
                Index = 2
            Case "D_In_3"
                Index = 3
            Case "D_In_4"
                Index = 4
            Case "D_In_5"
                Index = 5
            Case "D_In_6"
                Index = 6
            Case "D_In_7"
                Index = 7
            Case "D_In_8"
                Index = 8
            Case "D_In_9"
                Index = 9
            Case "D_In_10"
                Index = 10
            Case "D_In_11"
                Index = 11
            Case "D_In_12"
                Index = 12
            Case "D_In_13"
                Index = 13
            Case "D_In_14"
                Index = 14
            Case "D_In_15"
                Index = 15
        End Select

        'lblInfoクリア
        lblInfo.Text = ""

        ' Down and Return both move forward, e.g. Index 3 goes to D_In(4); from the element at the
        ' array's upper bound focus leaves the list for cmdRegist.
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Return

                'フォーカスを次のコントロールへ移す
                If Index = D_In.GetUpperBound(0) Then
                    cmdRegist.Focus()
                Else
                    D_In(Index + 1).Focus()
                End If

            ' Up moves the other way, e.g. Index 3 goes to D_In(2); from the lower bound focus
            ' goes to cmdExit.
            Case System.Windows.Forms.Keys.Up

                'フォーカスを前のコントロールへ移す
                If Index = D_In.GetLowerBound(0) Then
                    cmdExit.Focus()
                Else
                    D_In(Index - 1).Focus()
                End If

            Case Else

        End Select

        On Error GoTo 0
        Exit Sub
LabelD_In_KeyDown:
        sKey = "D_In_KeyDown ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(sKey, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0


    End Sub
    ''' <summary>
    ''' Runs on every activation, but the loading block runs only while Tag holds the marker set in
    ''' frmSyoki_Load, so the databases are read once; the steps that re-enable the form and focus
    ''' D_In(0) run every time.
    ''' </summary>
    Private Sub frmSyoki_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        Dim L As Short
        Dim I As Short
        Dim J As Short
        Dim intFile As Short
        Dim strField() As String
        Dim strFile As String
        Dim strmsg As String

        Dim STRTMP As String

        STRTMP = ""

        On Error GoTo error_Renamed

        '==========================================================================================
        '   ユーザー定義ステートメントを記述する
        '------------------------------------------------------------------------------------------
        '==========================================================================================

        '初回時処理
        If Me.Tag = "Prease Initialize" Then
            ' DoEvents lets pending window messages, such as painting, be handled before the form
            ' is disabled and the wait cursor is shown for the load.
            System.Windows.Forms.Application.DoEvents()

            Me.Enabled = False
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' strField holds indexes 0 to 2, one per line read below.
            ReDim strField(2)

            '出力指定ファイルの存在を確認
            strFile = gIni.strUserFolder & "\SUB07.DAT"
            ' Without the settings file there is nothing to show, so the window closes without
            ' writing the file.
            If My.Computer.FileSystem.FileExists(strFile) = False Then
                Me.Close()
                Exit Sub
            End If

            mstrType = ""
            mstrKanriNo = ""
            ' Resetting these first means a short file, e.g. one with a single line, leaves
            ' mstrKanriNo empty rather than keeping an old value.
            mintPtnNo = -1

            'ファイルから設定を読みだす
            intFile = FreeFile()
            FileOpen(intFile, strFile, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)

            I = 0
            Do
                If Not EOF(intFile) Then
                    strField(I) = LineInput(intFile)

                    Select Case I
                        Case 0  '出力タイプ
                            mstrType = Trim(strField(I))
                        Case 1  '管理Ｎｏ
                            mstrKanriNo = Trim(strField(I))
                        Case 2

                    End Select
                Else
                    Exit Do
                End If

                I = I + 1
            Loop Until I > 2


            FileClose(intFile)

            'ファイルエラーチェック（タイプ・ＩＤがスペース）
            If Trim(mstrType) = "" Or mstrKanriNo = "-9" Then
                strFile = gIni.strUserFolder & "\SUB07.DAT"

                If My.Computer.FileSystem.FileExists(strFile) Then
                    My.Computer.FileSystem.DeleteFile(strFile)
                End If

                intFile = FreeFile()
                FileOpen(intFile, strFile, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)

                PrintLine(intFile, "-9")

                FileClose(intFile)

                Me.Close()
                Exit Sub
            Else
                If mstrType = "MITU" Then
                    If My.Computer.FileSystem.FileExists(gIni.strWorkFolder & "\" & mstrKanriNo & "\EFanPlan.mdb") = False Then
                        strFile = gIni.strUserFolder & "\SUB07.DAT"
                        If My.Computer.FileSystem.FileExists(strFile) Then
                            My.Computer.FileSystem.DeleteFile(strFile)
                        End If

                        intFile = FreeFile()
                        FileOpen(intFile, strFile, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)

                        PrintLine(intFile, "-9")

                        FileClose(intFile)

                        Me.Close()
                        Exit Sub
                    End If
                End If
            End If

            '初期化
            mintPtnNo = 1
            Call InitilizeControls()

            ' Labels lblStyle(0) to lblStyle(8) matter only for the MITU type, so other types hide
            ' them.
            If mstrType <> "MITU" Then
                lblFontStyle.Visible = False
                For L = 0 To 8
                    lblStyle(L).Visible = False
                Next
            End If

            basMituHead.MstHead_Chk()
            If mstrType = "MITU" Then
                Call basCommon.OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
                basMituHead.DataHead_Chk()
            End If

            ' One command object serves all three queries; only its Connection and CommandText
            ' change. MITU reads the work database in gcnDatabase, while other types read the
            ' header master, which is opened here and closed after each read.
            Dim cmd As New System.Data.OleDb.OleDbCommand

            If mstrType = "MITU" Then
                cmd.Connection = gcnDatabase
            Else
                basMituHead.MstHead_Open()
                cmd.Connection = basMituHead.gcnMstHeadDatabase
            End If
            cmd.CommandText = "SELECT * FROM tbl_FORM"
            gdbRDHead = cmd.ExecuteReader

            ' Only the first tbl_FORM row is used, because of the Exit Do after one Read. With no
            ' rows the form uses pattern 1, the first optHyoshi option and an empty code. Nouki_Sw
            ' picks the optHyoshi index directly, e.g. 1 checks optHyoshi(1).
            If Not gdbRDHead.HasRows Then
                mintPtnNo = 1

                Me.optHyoshi(0).Checked = True

                txtCode.Text = ""
            Else
                Do While gdbRDHead.Read
                    mintPtnNo = CIntSafty(gdbRDHead("Select_Pat_No").ToString)

                    optHyoshi(CIntSafty(gdbRDHead("Nouki_Sw").ToString)).Checked = True

                    txtCode.Text = Trim(gdbRDHead("Kaisya_Code").ToString)

                    Exit Do
                Loop
            End If

            gdbRDHead.Close()
            If mstrType = "MITU" Then

            Else
                gcnMstHeadDatabase.Close()
            End If

            ' Replacing the marker in Tag here means a later Activated, such as one raised when
            ' the message box below closes, skips this loading block.
            Me.Tag = txtCode.Text

            '会社区分が異なっていた場合等のリセット処理
            If Trim(txtCode.Text) <> "" Then

                J = GetKaisyaData(txtCode.Text)
                Select Case J
                    ' -1 ends the window. 0 means the saved code is no longer in the company
                    ' master, but the code is still kept after the message.
                    Case -1

                        '処理終了
                        Me.Close()
                        On Error GoTo 0
                        Exit Sub
                    Case 0
                        strmsg = "出力指定初期設定が存在しますが、該当する会社コードが会社名登録マスター" & vbCrLf & "より既に削除されていると思われます。" & vbCrLf & "新たに出力指定初期設定を行ってください。"
                        MsgBox(strmsg, MsgBoxStyle.Information)

                        ' In both the 0 case and the others, txtCode.Tag keeps the code as it was
                        ' loaded.
                        txtCode.Tag = txtCode.Text
                    Case Else
                        txtCode.Tag = txtCode.Text
                End Select
            End If

            If mstrType = "MITU" Then
                lblHelpS.Visible = False
                cmdEdit.Visible = False
                cmdPatRead.Visible = True
            Else
                '定型文－文章の内容編集(ボタン)を表示する。
                cmdPatRead.Visible = False
                'ヘルプメッセージの内容を変更する。
                lblHelpS.Text = "※「備考」は パターン毎に内容を変えて登録できます。" & vbNewLine & "　備考パターンを編集する場合は、「内容編集」ボタンを押して下さい。"
                ' For other types, D_In(7) onward, the remark lines filled from tbl_Bikou, are
                ' read-only, and the help text points the user to the edit button for changing
                ' them.
                For L = 7 To D_In.GetUpperBound(0)
                    D_In(L).ReadOnly = True
                Next L
            End If

            If cboPtn.Items.Count > 0 Then
                ' Pattern numbers start at 1 and combo indexes at 0, e.g. Select_Pat_No 3 selects
                ' item 2.
                cboPtn.SelectedIndex = mintPtnNo - 1
            End If

            ' The master connection was closed after tbl_FORM, so non-MITU types open it again
            ' here.
            If mstrType = "MITU" Then
                cmd.Connection = gcnDatabase
            Else
                basMituHead.MstHead_Open()
                cmd.Connection = basMituHead.gcnMstHeadDatabase
            End If
            cmd.CommandText = "SELECT * FROM tbl_Head"
            gdbRDHead = cmd.ExecuteReader
            If Not gdbRDHead.HasRows Then
            Else
                ' Only the first tbl_Head row is copied into D_In(0) to D_In(6); with no rows
                ' those lines keep their current text.
                Do While gdbRDHead.Read
                    D_In(0).Text = Trim(gdbRDHead("BASHO_0").ToString)
                    D_In(1).Text = Trim(gdbRDHead("BASHO_1").ToString)
                    D_In(2).Text = Trim(gdbRDHead("UNCHIN_0").ToString)
                    D_In(3).Text = Trim(gdbRDHead("UNCHIN_1").ToString)
                    D_In(4).Text = Trim(gdbRDHead("KIGEN").ToString)
                    D_In(5).Text = Trim(gdbRDHead("JOKEN_0").ToString)
                    D_In(6).Text = Trim(gdbRDHead("JOKEN_1").ToString)

                    Exit Do
                Loop
            End If
            gdbRDHead.Close()

            Dim iRecNo As Short = 0
            Dim strColor As String = ""
            Dim intFont_Style As Short = 0
            ' mintPtnNo goes into the SQL as a number, and rows come back in RecNo order.
            cmd.CommandText = "SELECT * FROM tbl_Bikou WHERE Pat_No=" & mintPtnNo & " Order By Pat_No,RecNo"
            gdbRDHead = cmd.ExecuteReader
            If Not gdbRDHead.HasRows Then
            Else
                Do While gdbRDHead.Read
                    ' RecNo is offset by 6, so RecNo 1 fills D_In(7) and RecNo 9 fills D_In(15);
                    ' RTrim keeps any leading spaces in the remark.
                    iRecNo = CIntSafty(gdbRDHead("RecNo").ToString) + 6
                    D_In(iRecNo).Text = RTrim(gdbRDHead("Bikou").ToString)
                    strColor = gdbRDHead("ColorCodeName").ToString
                    intFont_Style = CIntSafty(gdbRDHead("Font_Style").ToString)
                    Call FontColor_Chg(D_In(iRecNo), strColor, intFont_Style)
                Loop
            End If
            gdbRDHead.Close()
            If mstrType = "MITU" Then

            Else
                gcnMstHeadDatabase.Close()
            End If

            ' Clearing Tag ends loading, which also lets frmSyoki_KeyDown go past its early exit.
            Me.Tag = ""
        End If

        ' Runs on every activation, whether or not the loading block ran.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Enabled = True

        D_In(0).Focus()

        On Error GoTo 0
        Exit Sub

error_Renamed:

        ' Clearing Tag here means a failed load is not tried again on the next activation.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Enabled = True
        Me.Tag = ""

        strmsg = "Form_Activate ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strmsg, MsgBoxStyle.Exclamation, My.Application.Info.Title)

        ' Resume Next is needed because the file, reader or master connection may not be open at
        ' the point of failure.
        On Error Resume Next

        FileClose(intFile)
        If Not gdbRDHead Is Nothing Then gdbRDHead.Close()
        If mstrType <> "MITU" Then gcnMstHeadDatabase.Close()

        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Ignores keys while the form is disabled or still loading; the keys listed below have no
    ''' action in this handler.
    ''' </summary>
    Private Sub frmSyoki_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000

        Dim msg As String

        '==========================================================================================
        '   イベントエラートラップ設定
        '------------------------------------------------------------------------------------------
        On Error GoTo FORM_KEY_DOWN_ERR
        '==========================================================================================
        '   occurred when the user presses a key while this control has focus.
        '   フォームに既定のボタンがあるとき、KeyDownイベントでEnterキーを拾うには、
        '   プロパティKeyPreview=Trueが必要である
        '------------------------------------------------------------------------------------------   
        If Me.Enabled = False Then
            On Error GoTo 0
            Exit Sub
        End If

        If Me.Tag = "Prease Initialize" Then
            On Error GoTo 0
            Exit Sub
        End If

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Left, System.Windows.Forms.Keys.Right
            Case System.Windows.Forms.Keys.F2
            Case System.Windows.Forms.Keys.F1
            Case System.Windows.Forms.Keys.F4
            Case System.Windows.Forms.Keys.F12
            Case System.Windows.Forms.Keys.F3, System.Windows.Forms.Keys.F5, System.Windows.Forms.Keys.F6, System.Windows.Forms.Keys.F7, System.Windows.Forms.Keys.F8, System.Windows.Forms.Keys.F9, System.Windows.Forms.Keys.F10, System.Windows.Forms.Keys.F11
            Case System.Windows.Forms.Keys.Return
        End Select
        '==========================================================================================
        '   フォーカスのあるフォームが画面上表示されていない場合に発生するエラーをトラップ設定
        '------------------------------------------------------------------------------------------
        On Error GoTo 0
        Exit Sub
        '==========================================================================================
        '   イベントエラートラップ
        '------------------------------------------------------------------------------------------
FORM_KEY_DOWN_ERR:
        msg = "Form_KeyDown ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(msg, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0
    End Sub

    Private Sub frmSyoki_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error GoTo error_Renamed

        ''以下追加 Form_Load が実行される前に処理を記述
        ''MESCから起動
        If gMesc.MescMode <> "" Then
            ' A non-empty MescMode sets intEcoMode/intCustomer/intEigyou: "119" gives 1/0/0, "2"
            ' gives 1/1/0, "3" gives 1/0/1; any other value leaves them as they were.
            If gMesc.MescMode = "119" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "2" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 1
                gIni.intEigyou = 0
            ElseIf gMesc.MescMode = "3" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
                gIni.intEigyou = 1
            End If
        End If

        '==========================================================================================
        '   フォーム及びコントロールの初期化
        '------------------------------------------------------------------------------------------
        Me.Tag = "Prease Initialize"

        ' The marker set just above is what makes the first Activated load the settings; if
        ' InitializeForm reports failure the window closes instead.
        If InitializeForm() = False Then

            '処理終了
            Me.Close()
            On Error GoTo 0
            Exit Sub
        End If

        On Error GoTo 0

        Exit Sub

error_Renamed:

        Dim msg As String
        msg = "Form_Load ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(msg, MsgBoxStyle.Exclamation, My.Application.Info.Title)

        ' Any error during Load is shown and the window is closed.
        Me.Close()
        On Error GoTo 0

    End Sub

    Private Sub SetD_strInFormatS()

        On Error GoTo error_Renamed

        ReDim strInFormatS(15)

        'FIELD LEN
        strInFormatS(0) = New String("K", 40)
        strInFormatS(1) = New String("K", 40)
        strInFormatS(2) = New String("K", 40)
        strInFormatS(3) = New String("K", 40)
        strInFormatS(4) = New String("9", 3)
        strInFormatS(5) = New String("K", 40)
        strInFormatS(6) = New String("K", 40)
        strInFormatS(7) = New String("K", 90)
        strInFormatS(8) = New String("K", 90)
        strInFormatS(9) = New String("K", 90)
        strInFormatS(10) = New String("K", 90)
        strInFormatS(11) = New String("K", 90)
        strInFormatS(12) = New String("K", 90)
        strInFormatS(13) = New String("K", 90)
        strInFormatS(14) = New String("K", 90)
        strInFormatS(15) = New String("K", 90)

        On Error GoTo 0
        Exit Sub

error_Renamed:

        'ェラーを発生元へ戻す
        Err.Raise(Err.Number)
    End Sub

    ''' <summary>
    ''' Only a user close rewrites SUB07.DAT to the single line "-9", replacing whatever request it
    ''' held; the company master connection is closed for any close reason if it is open.
    ''' </summary>
    Private Sub frmSyoki_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        Dim strFile As String
        Dim intFile As Short

        Select Case UnloadMode
            Case System.Windows.Forms.CloseReason.UserClosing

                strFile = gIni.strUserFolder & "\SUB07.DAT"
                If My.Computer.FileSystem.FileExists(strFile) Then
                    My.Computer.FileSystem.DeleteFile(strFile)
                End If

                intFile = FreeFile()
                FileOpen(intFile, strFile, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)

                PrintLine(intFile, "-9")

                FileClose(intFile)

        End Select

        If gcnMstKaisyaDatabase.State = ConnectionState.Open Then gcnMstKaisyaDatabase.Close()

        ' Cancel was read from eventArgs and never changed, so this handler does not stop the
        ' close.
        eventArgs.Cancel = Cancel
    End Sub

    Private Sub txtCode_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCode.TextChanged
        On Error GoTo LabelerrorHandler

        ' An empty or blank code is stored in Tag as five spaces; otherwise the text goes into Tag
        ' as typed.
        txtCode.Tag = IIf(Trim(txtCode.Text) = "", New String(Chr(32), 5), txtCode.Text)

        Dim intPos As Short
        Dim strFormat As String
        Dim strMsg As String


        'フォーマットチェック
        Select Case Microsoft.VisualBasic.Left("AAAAA", 1)
            Case "9", "-"
                txtCode.ImeMode = System.Windows.Forms.ImeMode.Off

                txtCode.MaxLength = Len("AAAAA")
                strFormat = "AAAAA"

                txtCode.Text = Format(txtCode.Text, strFormat)
                txtCode.Text = Trim(txtCode.Text)

                txtCode.SelectionStart = 0
                ' Puts the caret before the first ".", e.g. "12.5" gives InStr 3 and
                ' SelectionStart 2; with no "." it stays at 0.
                intPos = InStr(txtCode.Text, ".")
                If intPos <> 0 Then
                    intPos = intPos - 1
                    txtCode.SelectionStart = intPos
                End If
            Case "A", "a"
                txtCode.ImeMode = System.Windows.Forms.ImeMode.Off

                txtCode.MaxLength = Len("AAAAA")
                ' If trimming changes the text, this assignment runs the handler again, and that
                ' pass finds nothing left to trim.
                txtCode.Text = Trim(txtCode.Text)

            Case Else


        End Select

        On Error GoTo 0
        Exit Sub
LabelerrorHandler:
        strMsg = "txtCode_GotFocus ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0
    End Sub

    Private Sub txtCode_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtCode.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim strMsg As String

        On Error GoTo LabelErrorHandler

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Down, System.Windows.Forms.Keys.Return

                ' Down and Return move on to cmdRegist only once a code is entered; an empty code
                ' keeps focus here.
                If Trim(txtCode.Text) <> "" Then
                    cmdRegist.Focus()
                Else
                    txtCode.Focus()
                End If
            Case System.Windows.Forms.Keys.Up
                cmdExit.Focus()
            Case System.Windows.Forms.Keys.F1
                ' F1 and Escape call the register and exit click handlers directly, as if those
                ' buttons were pressed.
                Call cmdRegist_Click(cmdRegist, New System.EventArgs())
            Case System.Windows.Forms.Keys.Escape
                Call cmdExit_Click(cmdExit, New System.EventArgs())
            Case Else

        End Select

        On Error GoTo 0
        Exit Sub
LabelErrorHandler:
        strMsg = "txtCode_KeyDown ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0
    End Sub

    Private Sub txtCode_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtCode.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim strMsg As String

        On Error GoTo GetKeyAscii_ERR

        'メモ  KeyPressイベントではShiftキーの状態は、KeyAsciiの値に反映されている
        '      KeyDownではKeyコードにはShitが反映されているが
        '      KeyPressイベントではKeyAsciiにはShift情報はふくまれない
        '      このため、小文字キーと大文字キーの区別もした状態でのキーを取得するために
        '      KeyPressイベントが存在する

        On Error GoTo 0
        GoTo KeyPress_End

GetKeyAscii_ERR:
        strMsg = "txtCode_KeyPress ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0

KeyPress_End:

        ' Both the normal path and the error path reach here; KeyAscii is written back as it was
        ' read, and a value of 0 would mark the key handled so the text box ignores it.
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If

    End Sub
End Class
