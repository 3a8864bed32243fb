' Handles leaving the property-information page, moving between phases, and the main form's
' start-up and shutdown. The Exit, Next and Save buttons on both property pages map the button
' name to an index and call ChangePhase. ChangePhase saves through ProcessPageOutBukken, checks
' whether the power frequency changed, picks the next PhaseNo and calls LinkExe. If LinkExe
' succeeds the form closes; if not, the phase goes back to 3 and the project database is reopened.
' State is shared through gcmd, gdbRD, gIni, the L_W fields and mintHz_Sw, which Activated sets
' once because Load tags the form "Initialize"; FormClosing saves window and settings, then closes
' the other forms and connections.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Whether this panel is visible decides which save routine runs: UpdateBukkenData70 while it
    ''' is shown, UpdateBukkenData otherwise.
    ''' </summary>
    Public WithEvents picPageBukken70 As System.Windows.Forms.Panel
    Public WithEvents cmdNots As System.Windows.Forms.Button
    Public WithEvents optPowerSource70_1 As System.Windows.Forms.RadioButton
    Public WithEvents optPowerSource70_0 As System.Windows.Forms.RadioButton
    Public WithEvents cmdTiku70_0 As System.Windows.Forms.Button
    Public WithEvents optKenzai70_0 As System.Windows.Forms.RadioButton
    Public WithEvents optKenzai70_1 As System.Windows.Forms.RadioButton
    Public WithEvents cmdTiku As System.Windows.Forms.Button

    ''' <summary>
    ''' Saves the property page and runs the follow-up steps. It then checks the chosen system type
    ''' against PlanNo: 80 is the ducted system and 1 to 79 is ductless. If the choice conflicts
    ''' with existing data, it asks the user and, on Yes, deletes the other system's data. The
    ''' result is the save result, except that answering No gives False.
    ''' </summary>
    Public Function ProcessPageOutBukken() As Boolean

        Dim blnRet As Boolean
        Dim i As Short

        ' The function value is taken from whichever save ran, so a failed save returns False even
        ' though the steps up to the blnRet check below still run.
        If picPageBukken70.Visible = True Then
            blnRet = ProcessPageOutBukken70()
            ProcessPageOutBukken = blnRet
        Else
            ProcessPageOutBukken = False

            'データベース更新
            blnRet = UpdateBukkenData()
            ProcessPageOutBukken = blnRet
        End If

        'v5.10　ﾀﾞｸﾄ無しｼｽﾃﾑは、見積情報を持たない。
        i = 0
        ' The rows are counted only to learn whether tblMituAite is empty; this count runs even
        ' when the save failed, because the failure check comes after it.
        gcmd.CommandText = "select * from tblMituAite Order by RecNo"
        gdbRD = gcmd.ExecuteReader
        ' On an empty table the loop is skipped, but control still reaches the label that closes
        ' the reader, so the reader is closed on both paths.
        If gdbRD.HasRows = False Then GoTo line9999
        Do Until gdbRD.Read = False
            i = i + 1
        Loop
line9999:
        gdbRD.Close()
        ' MultiAiteFromNotes is called only when tblMituAite has no rows and EcoMode is 1.
        If i = 0 Then
            If (gIni.intEcoMode = 1) Then
                MultiAiteFromNotes()
            End If
        End If

        ' A failed save stops here, so no files are deleted, JobNo is not converted, the phase
        ' flag is not set and tblPlan is not touched; the function value stays False.
        If blnRet = False Then Exit Function

        Dim strFileName As String

        '◎v1.09 出力ファイル名が上位8桁となったので、Ⅲ型版についても、8桁=販売管理番号 であるので、ファイル削除ﾛｼﾞｯｸは削除する。
        '2014/05/01　シーズン要件対応
        If gIni.intCustomer <> 1 Then
            ' Errors are ignored for the file lookup and delete, so a missing folder or a locked
            ' file does not abort leaving the page.
            On Error Resume Next
            '，出力ファイル（V－up版）の消し込み
            strFileName = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & "V-upⅢ Ver*.dat"
            If Dir(strFileName) <> "" Then
                Kill(strFileName)
            End If
            On Error GoTo 0
        End If

        ' JobNo 10 becomes JobNo 1 with ZumenMode 1, both in memory and in every tblBukken row
        ' (the UPDATE has no WHERE). ZumenMode 1 later makes ChangePhase's Next go to phase 6.
        If L_W.JobNo = 10 Then
            L_W.JobNo = 1
            L_W.ZumenMode = 1
            gcmd.CommandText = "UPDATE tblBukken SET ZumenMode=1"
            gcmd.ExecuteNonQuery()
        End If

        'ﾌｪｰｽﾞｽﾃｰﾀｽ更新
        '
        '  ◎物件情報の更新チェックで 改めて 見積作成完了ステータスの初期化は必要ないか？
        '    （各フェーズ+の見積作成完了ステータスの初期化は完了している。）
        '    (物件情報入力は必須なので、物件のみ これらは、キャンセルしていない。）
        gcmd.CommandText = "Update tblPhase SET mcintPhaseBukken = 1"
        ' Marks the property phase as done in every tblPhase row; this runs only after a
        ' successful save.
        gcmd.ExecuteNonQuery()

        ' Example: PlanNo 30 with the ducted option chosen triggers the prompt. PlanNo 0 means no
        ' plan yet, and PlanNo 80 means ducted already, so in both cases there is no prompt and
        ' only tblPlan is refreshed below.
        If Me.optSystem_1.Checked = True Then
            'ダクトありシステム　選択中

            If L_W.PlanNo < 80 And L_W.PlanNo > 0 Then
                'ダクトなしシステム　既に設定

                Dim strMsg As String
                strMsg = "ダクトなしシステムとして"
                strMsg = strMsg & " 既にデータが作成されています。"
                strMsg = strMsg & vbCrLf
                strMsg = strMsg & "　ダクトありシステムに変更すると"
                strMsg = strMsg & " データが消えます。"
                strMsg = strMsg & vbCrLf
                strMsg = strMsg & "　よろしいですか？"
                ' No returns False straight away, with PlanNo and all tables left as they were, so
                ' ChangePhase stays on the page.
                If MsgBox(strMsg, vbYesNo, "ﾀﾞｸﾄｼｽﾃﾑ確認") = vbNo Then
                    'ﾀﾞｸﾄありシステム削除を望まず
                    ProcessPageOutBukken = False
                    Exit Function
                    '削除すると言えば 次へ進んでも大丈夫のはず。
                Else
                    'ﾀﾞｸﾄなしシステムを削除
                    '
                    '2004.12.16 全テーブルを削除するように変更
                    gcmd.CommandText = "Update tblPhase SET mcintPhaseSelect = 0"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit1 = 0"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = 0"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "Update tblPhase SET mcintPhasePrint = 0"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "DELETE FROM tblZukei"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblZukeiKigou"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblLayout"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblBuzai"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblHinban"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblDuctPipe"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblEstimateNew"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "DELETE FROM tblLayout"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "DELETE FROM tblPlan"
                    gcmd.ExecuteNonQuery()

                End If
            End If

            ' PlanNo is set to 80 on every ducted path: after a confirmed delete, when there was
            ' no plan, or when it was already 80.
            L_W.PlanNo = 80

            ' tblPlan must hold a row before the UPDATE can write to it. An empty table gets one
            ' row inserted, and the UPDATE then sets every row to plan 80 with its name.
            gcmd.CommandText = "select * from tblPlan"
            gdbRD = gcmd.ExecuteReader
            ' blnRet is reused here for the row check; the function value was already assigned
            ' from the save, so it is unaffected.
            blnRet = gdbRD.HasRows

            gdbRD.Close()

            If blnRet = False Then
                'Add tblPlanRecord
                gcmd.Parameters.Clear()
                ' Parameters are cleared because gcmd is shared, and parameters left from an
                ' earlier command would otherwise go with this INSERT.
                gcmd.CommandText = "INSERT INTO tblPlan (PlanNo) VALUES (80)"
                gcmd.ExecuteNonQuery()
            End If
            'Update tblPlanRecord
            gcmd.CommandText = "Update tblPlan SET PlanNo = 80, PlanName='換気システム', PlanNameEdit='換気システム'"
            gcmd.ExecuteNonQuery()
        Else
            ' Only PlanNo 80 conflicts with the ductless choice; for PlanNo 0 to 79 nothing is
            ' changed.
            If L_W.PlanNo = 80 Then
                'ダクトありシステム　既に設定

                Dim strMsg As String
                strMsg = "ダクトありシステムとして"
                strMsg = strMsg & " 既にデータが作成されています。"
                strMsg = strMsg & vbCrLf
                strMsg = strMsg & "　ダクトなしシステムに変更すると"
                strMsg = strMsg & " データが消えます。"
                strMsg = strMsg & vbCrLf
                strMsg = strMsg & "　よろしいですか？"
                ' On No the function value becomes False, but there is no Exit Function, so it
                ' falls through to the end with nothing deleted and PlanNo still 80.
                If MsgBox(strMsg, vbYesNo, "ﾀﾞｸﾄｼｽﾃﾑ確認") = vbNo Then
                    'ﾀﾞｸﾄありシステム削除を望まず
                    ProcessPageOutBukken = False
                Else
                    'ﾀﾞｸﾄありシステムを削除
                    '
                    L_W.PlanNo = 0

                    ' PlanNo was reset to 0 just above and tblPlan is emptied without a new row,
                    ' so the ductless plan starts from nothing; the planning flag is also reset,
                    ' along with every ducted table below.
                    gcmd.CommandText = "Update tblPhase SET mcintPhaseSelect = 0"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblPlan"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "Update tblPhase SET mcintPhaseSelect = 0"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "Update tblPhase SET mcintPhasePlanning = 0"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit1 = 0"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = 0"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "Update tblPhase SET mcintPhasePrint = 0"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "DELETE FROM tblLayout"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "DELETE FROM tblBuzaiD"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblBuzaiK"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "DELETE FROM tblConnD"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblDevD"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblDevQ"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "DELETE FROM tblDuct"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblDuctD"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblEstimateNew"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "DELETE FROM tblHinbanD"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblHinbanK"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblKicho"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "DELETE FROM tblLayoutD"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblPointD"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "DELETE FROM tblZukeDCon"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblZukeiD"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblZukei"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblZukeiKigou"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "DELETE FROM tblBuzaiYuatu"
                    gcmd.ExecuteNonQuery()

                    gcmd.CommandText = "DELETE FROM tblBuzaiVHS"
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblBuzaiKitchen"
                    gcmd.ExecuteNonQuery()
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' Saves the detail panel's data and returns the result of UpdateBukkenData70.
    ''' </summary>
    Function ProcessPageOutBukken70() As Boolean

        Dim blnRet As Boolean

        ProcessPageOutBukken70 = False

        'データベース更新

        blnRet = UpdateBukkenData70()

        ProcessPageOutBukken70 = blnRet
    End Function


    '-----------------''
    'フェーズ間の移動 ''
    '-----------------''
    Private Sub ChangePhase(ByRef Index As Short, ByRef blnUnload As Boolean)

        ' Index 0 only saves, 1 leaves for planning, and 2 leaves for the estimate. blnUnload
        ' comes back True only when LinkExe succeeded, and the caller then closes the form.
        ' Nothing happens unless PhaseNo is 3.
        Dim intHz_Chg As Short
        Dim strMsg As String
        Dim intHz As Short

        '上下の周波数変更チェック
        intHz_Chg = 0
        L_W.Hz_chg = 0

        ' The check runs only when Activated found product numbers (mintHz_Sw 1) and a starting
        ' frequency is known. Example: start 50 with the 60 Hz option checked sets the change
        ' flag.
        If mintHz_Sw = 1 And mintHz_Start <> 0 Then
            If optPowerSourceArray(0).Checked Then
                intHz = 50
            Else
                intHz = 60
            End If

            If mintHz_Start <> intHz Then
                intHz_Chg = 1
                L_W.Hz_chg = 1
            End If

            If L_W.Hz_chg = 1 Then

                ' The frequency change is dropped when the system type is also being switched
                ' (PlanNo 1 to 50 with ducted chosen, or 80 with ductless), because
                ' ProcessPageOutBukken then deletes the existing plan data on confirmation.
                Select Case L_W.PlanNo
                    Case 1 To 50
                        If optSystem_1.Checked = True Then
                            L_W.Hz_chg = 0
                            intHz_Chg = 0
                        End If
                    Case 80
                        If optSystem_0.Checked = True Then
                            L_W.Hz_chg = 0
                            intHz_Chg = 0
                        End If
                End Select

            End If

        End If

        Select Case L_W.PhaseNo
            Case 3
                Select Case Index
                    Case 0 '物件情報入力
                        '06/04 データベース更新
                        If picPageBukken70.Visible = True Then
                            ' Save only: none of ProcessPageOutBukken's checks run, PhaseNo stays
                            ' 3 and blnUnload stays False.
                            UpdateBukkenData70()
                        Else
                            UpdateBukkenData()
                        End If
                    Case 1 '概要計画
                        '06/04 データベース更新

                        mintUpdateChkSw = 1

                        ' mintUpdateChkSw is 1 only while ProcessPageOutBukken runs. A failed save
                        ' or a No answer leaves the user on this page.
                        If ProcessPageOutBukken() = False Then
                            '06/16 失敗
                            Exit Sub
                        End If
                        mintUpdateChkSw = 0

                        '上下の周波数変更チェック
                        If intHz_Chg = 1 Then

                            ' Example: PlanNo 30 goes to phase 7 (equipment settings) and PlanNo
                            ' 80 goes to phase 11 (ventilation calculation check).
                            If L_W.PlanNo < 50 Then
                                L_W.PhaseNo = 7
                                strMsg = "周波数が変更されたため 機器設定画面に移動します。"
                            Else
                                L_W.PhaseNo = 11
                                strMsg = "周波数が変更されたため 換気計算判定画面に移動します。"
                            End If

                            MsgBox(strMsg, MsgBoxStyle.Exclamation, "周波数変更")
                            ' If LinkExe fails, PhaseNo goes back to 3 and the project database is
                            ' reopened, so the form stays usable on this page.
                            If LinkExe() = True Then
                                blnUnload = True
                            Else
                                L_W.PhaseNo = 3
                                OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
                            End If

                        Else
                            'v5.9 対応 ⇒　物件情報のみは、変更なし。
                            '図面起動

                            L_W.PhaseNo = 1
                            ' With no frequency change, the planning button always goes to phase
                            ' 1.
                            If LinkExe() = True Then
                                blnUnload = True
                            Else
                                L_W.PhaseNo = 3
                                OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
                            End If

                        End If
                    ' Same save and frequency handling as index 1; only the phase chosen when the
                    ' frequency is unchanged differs.
                    Case 2 '次へ > 見積表作成
                        '06/04 データベース更新
                        If ProcessPageOutBukken() = False Then Exit Sub

                        '上下の周波数変更チェック
                        If intHz_Chg = 1 Then
                            If L_W.PlanNo < 50 Then
                                L_W.PhaseNo = 7
                                strMsg = "周波数が変更されたため 機器設定画面に移動します。"
                            Else
                                L_W.PhaseNo = 11
                                strMsg = "周波数が変更されたため 換気計算判定画面に移動します。"
                            End If

                            MsgBox(strMsg, MsgBoxStyle.Exclamation, "周波数変更")

                            If LinkExe() = True Then
                                blnUnload = True
                            Else
                                L_W.PhaseNo = 3
                                OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
                            End If
                        Else
                            '図面起動 換気ダクト　または　換気ダクト２に制御
                            If L_W.ZumenMode = 1 Then
                                L_W.PhaseNo = 6
                            Else
                                L_W.PhaseNo = 4
                            End If
                            If LinkExe() = True Then
                                blnUnload = True
                            Else
                                L_W.PhaseNo = 3
                                OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
                            End If
                        End If

                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Activated fires every time the form gets focus, but Load sets Tag to "Initialize" and this
    ''' clears it, so the set-up below runs once.
    ''' </summary>
    Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        If Me.Tag = "Initialize" Then
            Me.Tag = ""

            Dim blnRet As Boolean
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            '管理No が取れなかった場合
            If L_W.KanriNo = "" Then
                ' End stops the whole program right after the message, so nothing below runs
                ' without a KanriNo.
                MsgBox("このﾌﾟﾛｸﾞﾗﾑは直接実行できません。" & vbCrLf & "EFanPlan.EXEから起動して下さい。")
                End
            End If

            'DBアクセス、MENU表示
            MenuSet(Me)
            tlsMenuProgBar.Value = 15

            txtInputArray(0).Text = L_W.Parson

            ' The Notes button appears only in the mode that Load sets for MescMode "119": EcoMode
            ' 1, Customer 0 and Eigyou 0.
            If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
                cmdNots.Visible = True
            Else
                cmdNots.Visible = False
            End If

            ' If the page fails to load, the frequency scan and the PhaseNo setting are skipped
            ' and the cursor is reset.
            blnRet = ProcessPageInBukken()
            If blnRet = False Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If

            Dim i As Short
            Dim c1, c2 As String

            ' mintHz_Sw becomes 1 as soon as either tblHinban or tblHinbanD has a non-blank
            ' Hinban, so frequency changes matter only for projects that already have products.
            mintHz_Sw = 0  '-'変更するしないはその時のパワーを比較する
            gcmd.CommandText = "select * from tblHinban"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then GoTo line0002
            Do Until gdbRD.Read = False
                c1 = Trim(gdbRD("Hinban").ToString)
                If c1 <> "" Then
                    '変更する物件
                    mintHz_Sw = 1
                    Exit Do
                End If
            Loop
line0002:
            gdbRD.Close()

            gcmd.CommandText = "select * from tblHinbanD"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then GoTo line0003
            Do Until gdbRD.Read = False
                c1 = Trim(gdbRD("Hinban").ToString)
                If c1 <> "" Then
                    '変更する物件
                    mintHz_Sw = 1
                    Exit Do
                End If
            Loop
line0003:
            gdbRD.Close()

            If mintHz_Sw = 1 Then
            End If

            '◆見積計算等を行う為、物件情報画面を無視して起動
            L_W.PhaseNo = 3

            'タイトルバーの作成
            DisplayPage()

            '< V5.2 ﾏﾝｼｮﾝｲﾝﾀｰ人数警告
            If (gIni.intEcoMode = 1) And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
                If L_W.PlanNo = 80 Then
                    i = 0
                    c1 = ""
                    ' Sorting HontID descending and reading just the first row gives the largest
                    ' ID. With no rows, i stays 0 and no message appears.
                    gcmd.CommandText = "select * from tblHinbanD order by HontID DESC"
                    gdbRD = gcmd.ExecuteReader
                    Do Until gdbRD.Read = False
                        c2 = gdbRD("HontID").ToString
                        i = CIntSafty(c2)
                        Exit Do
                    Loop
                    gdbRD.Close()
                    ' Example: a largest ID of 260 shows the "nearing the limit" notice, 300 or
                    ' more shows the "limit exceeded" notice, and 250 or less shows nothing.
                    If i < 300 Then
                        If i > 250 Then
                            c1 = ""
                            c1 = c1 & "本体追加数の限界が近くなっています。"
                            c1 = c1 & vbCrLf
                            c1 = c1 & vbCrLf
                            c1 = c1 & "担当者に連絡してデータの最適化処理を依頼してください。"
                            MsgBox(c1, vbInformation, "本体機種数確認")
                        End If
                    Else
                        c1 = ""
                        c1 = c1 & "本体識別用IDが限界を超えています。"
                        c1 = c1 & vbCrLf & "見積書発行、見積明細編集などが異常になります。"
                        c1 = c1 & vbCrLf
                        c1 = c1 & vbCrLf & "担当者に連絡してください。"
                        MsgBox(c1, vbInformation, "本体機種数確認")
                    End If
                End If
            End If

            Me.Cursor = System.Windows.Forms.Cursors.Default
        End If
    End Sub

    Private Sub frmMain_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
    End Sub

    ''' <summary>
    ''' Cancel is captured at the start and written back at the end, so the close goes ahead unless
    ''' the copy dialog cancels it. During an upload (mintUploadStart 1) the dialog and the settings
    ''' write are skipped and the code goes straight to cleanup.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Cancel As Boolean = eventArgs.Cancel
        Dim UnloadMode As System.Windows.Forms.CloseReason = eventArgs.CloseReason

        Dim f As System.Windows.Forms.Form
        If mintUploadStart = 1 Then GoTo line_Exit_Sub  'V2.00 - 途中での終了はSendData中にタスクキルされた場合に、データの整合性がとれなくなる。

        '上下の周波数変更チェック
        Dim intHz_Chg, intHz As Short
        intHz_Chg = 0
        intHz = 0

        ' Same frequency test as ChangePhase but without the system-type exception. On a change,
        ' it clicks the matching menu button and returns before the copy dialog and settings
        ' write, leaving eventArgs.Cancel as it was.
        If mintHz_Sw = 1 And mintHz_Start <> 0 Then
            If optPowerSourceArray(0).Checked Then
                intHz = 50
            Else
                intHz = 60
            End If

            If mintHz_Start <> intHz Then
                intHz_Chg = 1
                L_W.Hz_chg = 1

                If L_W.PlanNo < 50 Then
                    If tlsMenuBtn5.Enabled = True Then
                        tlsMenuBtn5.PerformClick()
                        Exit Sub
                    End If
                Else
                    If tlsMenuBtn53.Enabled = True Then
                        tlsMenuBtn53.PerformClick()
                        Exit Sub
                    End If
                End If
            End If
        End If

        Dim intRet As Integer
        ' A result of 2 (DialogResult.Cancel) keeps the form open; any other result resets the
        ' working settings and goes on to save.
        intRet = frmCopy.ShowDialog
        If intRet = 2 Then
            eventArgs.Cancel = True
            Exit Sub
        Else
            L_WInit()
        End If

        ' When maximized, only state 2 is stored and the last normal bounds are kept. Load
        ' restores the state and position, but always forces the size to 960 by 720.
        If Me.WindowState = System.Windows.Forms.FormWindowState.Maximized Then
            gIni.intWindowState = 2
        Else
            gIni.intWindowState = 0
            gIni.lngLeft = Me.Left
            gIni.lngTop = Me.Top
            gIni.lngWidth = Me.Width
            gIni.lngHeight = Me.Height
        End If
        gIni.WriteSettings()
        L_W.WriteSettings()
line_Exit_Sub:
        On Error Resume Next
        ' OpenForms is copied to an array first, because closing forms while looping over the live
        ' collection would change it mid-loop.
        Dim arrForms(My.Application.OpenForms.Count - 1) As Form
        Call DirectCast(My.Application.OpenForms, System.Collections.ICollection).CopyTo(arrForms, 0)
        For Each f In arrForms
            ' Every open form except this one is closed; errors are ignored so one failing close
            ' does not stop the connection cleanup.
            If f.Name <> Me.Name Then
                f.Close()
            End If
        Next
        ' gcmd is disposed only when the main connection is open, together with closing that
        ' connection.
        If gcnDatabase.State = ConnectionState.Open Then
            gcmd.Dispose()
            gcnDatabase.Close()
        End If
        If gcnMstDatabase.State = ConnectionState.Open Then
            gcnMstDatabase.Close()
        End If
        If gcnMstRoomDatabase.State = ConnectionState.Open Then
            gcnMstRoomDatabase.Close()
        End If
        If gcnKenmeiDatabase.State = ConnectionState.Open Then
            gcnKenmeiDatabase.Close()
        End If
        On Error GoTo 0
        eventArgs.Cancel = Cancel
    End Sub

    ''' <summary>
    ''' If CheckExecute fails, the form is closed and the program ends. The Tag set here is what
    ''' lets Activated run its one-time set-up.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim blnRet As Boolean

        '-- 判定
        blnRet = CheckExecute()
        If blnRet = False Then
            Me.Close()
            End
        End If

        '◎v1.15 Ver3.2～3.3 追加対応 2012/11/26
        If gMesc.MescMode <> "" Then
            ' MescMode "119" gives EcoMode 1 with Customer 0 and Eigyou 0, "2" sets Customer to 1,
            ' and "3" sets Eigyou to 1. Any other non-blank value leaves the ini settings
            ' unchanged.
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

        Me.Tag = "Initialize"
        Call InitiailizeControl()
        Me.WindowState = gIni.intWindowState
        Me.Top = gIni.lngTop
        Me.Left = gIni.lngLeft
        ' Setting the minimum and maximum to the same 960 by 720 size keeps the user from resizing
        ' the form.
        Me.Width = 960
        Me.Height = 720
        Me.MaximumSize = New System.Drawing.Size(Me.Width, Me.Height)
        Me.MinimumSize = New System.Drawing.Size(Me.Width, Me.Height)
    End Sub

    '------------------''
    'Commandボタンの処理''
    '------------------''
    Private Sub cmdSyori(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click, cmdNext.Click, cmdSave.Click
        ' cmdExit maps to index 1 (the planning step in ChangePhase) and cmdNext to 2. cmdSave
        ' matches no case, so intID stays 0 and ChangePhase only saves.
        Dim CmdId As String
        Dim intID As Integer
        Dim blnUnload As Boolean

        CmdId = sender.name
        Select Case CmdId
            Case "cmdExit"
                intID = 1
            Case "cmdNext"
                intID = 2
        End Select

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Call ChangePhase(intID, blnUnload)
        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' The form is closed only after LinkExe succeeded inside ChangePhase.
        If blnUnload = True Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Enter and Down move to the next box and Up to the previous one, skipping index 2 both ways;
    ''' the box at index 4 ignores these keys. Example: Enter on box 1 goes to box 3, Up on box 3
    ''' goes to box 1, and Enter on box 6 goes to cmdNext.
    ''' </summary>
    Private Sub txtInputKeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtInput_0.KeyDown, txtInput_1.KeyDown, txtInput_2.KeyDown, txtInput_3.KeyDown, txtInput_4.KeyDown, txtInput_5.KeyDown, txtInput_6.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim i, Ind As Integer

        ' If the sender is not found, Ind stays -1, and Enter then moves to box 0.
        Ind = -1
        For i = 0 To UBound(txtInputArray)
            If eventSender.Equals(txtInputArray(i)) Then
                Ind = i
                Exit For
            End If
        Next

        '曲線設定ボタンがWデフォルト決定ボタンになっていたので   V0.69
        If Ind = 4 Then
            Exit Sub
        End If

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down
                If Ind <> 6 Then
                    Ind = Ind + 1

                    If Ind = 2 Then Ind = Ind + 1

                    txtInputArray(Ind).Focus()
                Else
                    cmdNext.Focus()
                End If
            Case System.Windows.Forms.Keys.Up
                ' Up on box 0 does nothing, since there is no earlier box.
                If Ind <> 0 Then
                    Ind = Ind - 1

                    If Ind = 2 Then Ind = Ind - 1

                    txtInputArray(Ind).Focus()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Same navigation for the detail panel's 14 boxes, except that the radio buttons sit between
    ''' boxes 2 and 3. Enter on box 13 goes to cmdNext70.
    ''' </summary>
    Private Sub txtInput70KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles txtInput70_0.KeyDown, txtInput70_1.KeyDown, txtInput70_2.KeyDown, txtInput70_3.KeyDown, txtInput70_4.KeyDown, txtInput70_5.KeyDown, txtInput70_6.KeyDown, txtInput70_7.KeyDown, txtInput70_8.KeyDown, txtInput70_9.KeyDown, txtInput70_10.KeyDown, txtInput70_11.KeyDown, txtInput70_12.KeyDown, txtInput70_13.KeyDown
        Dim KeyCode As Short = eventArgs.KeyCode
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim i, Ind As Integer

        Ind = -1
        For i = 0 To UBound(txtInput70Array)
            If eventSender.Equals(txtInput70Array(i)) Then
                Ind = i
                Exit For
            End If
        Next

        Select Case KeyCode
            Case System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Down
                ' From box 2, Enter or Down goes to whichever power-source option is checked
                ' rather than to box 3.
                If Ind = 2 Then
                    '電源
                    If optPowerSource70_0.Checked Then
                        optPowerSource70_0.Focus()
                    Else
                        optPowerSource70_1.Focus()
                    End If
                Else
                    If Ind <> 13 Then
                        Ind = Ind + 1

                        txtInput70Array(Ind).Focus()
                    Else
                        cmdNext70.Focus()
                    End If
                End If
            Case System.Windows.Forms.Keys.Up
                ' From box 3, Up goes to the checked Kenzai option rather than to box 2.
                If Ind = 3 Then
                    '前回既存材料　1回目
                    If optKenzai70_0.Checked = True Then
                        optKenzai70_0.Focus()
                    Else
                        optKenzai70_1.Focus()
                    End If
                ElseIf Ind > 1 Then
                    Ind = Ind - 1
                    txtInput70Array(Ind).Focus()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Saves the main page first and opens the detail panel only if that save succeeded.
    ''' </summary>
    Private Sub cmdSyousai_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSyousai.Click
        'データベース更新
        If UpdateBukkenData() = False Then
            Exit Sub
        End If

        If ProcessPageInBukken70() = False Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The panel data is saved before the panel is hidden, because once it is hidden the save
    ''' routines switch to UpdateBukkenData.
    ''' </summary>
    Private Sub cmdExit70_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit70.Click
        Call UpdateBukkenData70()

        ' Hiding the panel changes which save routine ProcessPageOutBukken and ChangePhase call. It is hidden
        ' before it is undocked, or the AutoSize form grows to hold it at its designer place.
        With picPageBukken70
            .TabStop = False
            .Visible = False
            .Dock = System.Windows.Forms.DockStyle.None
        End With

        '基準法 - 建物用途入力に移動
        txtInputArray(1).Focus()

        'タイトルバー等の作成
        Call ProcessPageInBukken()
    End Sub
    ''' <summary>
    ''' cmdNext70 maps to index 2. cmdSave70 matches no case, so intID stays 0 and ChangePhase only
    ''' saves, using UpdateBukkenData70 while the panel is visible.
    ''' </summary>
    Private Sub cmdNext70_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext70.Click, cmdSave70.Click
        Dim CmdId As String
        Dim intID As Integer
        Dim blnUnload As Boolean

        CmdId = eventSender.name
        Select Case CmdId
            Case "cmdExit"
                intID = 0
            Case "cmdNext", "cmdNext70"
                intID = 2
        End Select

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Call ChangePhase(intID, blnUnload)
        Me.Cursor = System.Windows.Forms.Cursors.Default

        If blnUnload = True Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Both district buttons open frmTiku as a modal dialog and dispose it when it closes. Any
    ''' other sender is ignored.
    ''' </summary>
    Private Sub cmdTiku70_0_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdTiku70_0.Click, cmdTiku.Click
        Dim CmdId As String
        Dim ResultID As System.Windows.Forms.DialogResult

        CmdId = Sender.name
        If CmdId <> "cmdTiku70_0" And CmdId <> "cmdTiku" Then
            Exit Sub
        End If

        ResultID = frmTiku.ShowDialog(Me)

        frmTiku.Dispose()
    End Sub
End Class
