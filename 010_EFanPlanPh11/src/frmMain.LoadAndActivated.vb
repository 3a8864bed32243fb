' Sets up the main form once, when it first becomes active. Load puts "Initialize" in Tag and
' locks the window size. The first Activated event sees that marker and then opens the plan
' database, reads the plan group number and hides the helper grids. It also picks a starting page
' and enables or hides print, preview and Excel controls from mode settings and from rows found in
' several tables. Tag then becomes "START", so later activations skip setup and only restore a
' minimized window and set or clear TopMost. All of this works through shared globals such as
' gIni, gMesc, L_W, gcmd and gcnDatabase.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports System.Drawing.Printing

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
#End Region

#Region "Gridコントロールセット"


    ''' <summary>
    ''' Activated fires on every activation, so the Tag test limits the large setup block to the
    ''' first activation after Load.
    ''' </summary>
    Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim Object0 As Object
        Dim objGrid As DataGridView
        Dim objFlexClass As C1FlexGrid
        Dim objFlexClass1 As C1FlexGrid
        Dim objFlexClass2 As C1FlexGrid
        Dim objFlexClass3 As C1FlexGrid
        Dim lngPlanGroupNo As Short
        If Me.Tag = "Initialize" Then
            ' Tag is cleared before any other step. If setup leaves early at the database check, a
            ' later activation still does not run it again.
            Me.Tag = ""
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            '管理Ｎｏが未設定ならプログラムを終了する
            If L_W.KanriNo = "" Then
                MsgBox("このﾌﾟﾛｸﾞﾗﾑは直接実行できません。" & vbNewLine & "EFanPlan.EXEから起動して下さい。")
                End
            End If

            Me.Top = gIni.lngTop
            Me.Left = gIni.lngLeft

            Object0 = Me
            MenuSet(Object0)
            tlsMenuBtn8.Enabled = True

            ' 5/21
            OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
            'データベースが閉じていたら終了する。
            If Open_Check() = False Then
                ' When Open_Check fails, an open connection is closed before leaving, and the
                ' cursor is reset because the WaitCursor was set above.
                If gcnDatabase.State = ConnectionState.Open Then
                    gcnDatabase.Close()
                End If
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            gcmd.CommandText = "select * from tblPlan"
            gdbRD = gcmd.ExecuteReader

            ' Only the first row of tblPlan is read. An empty table gives group 1, and a non-empty
            ' one takes PlanGroupNo from that first row.
            If gdbRD.HasRows = False Then
                L_W.PlanGroupNo = 1
            Else
                gdbRD.Read()
                L_W.PlanGroupNo = CIntSafty(gdbRD.Item("PlanGroupNo").ToString)
            End If
            gdbRD.Close()
            ' 5/21
            Call ChkDBTable()

            '図面用FLEX設定
            objGrid = flexZumen
            objGrid.Visible = False
            objGrid = Nothing
            If SetFlexZumen() = False Then
            End If

            '選択用フレックスグリッド
            objFlexClass = flexSelect
            ' The four FlexGrids get fixed row and column counts and stay hidden, e.g. flexSelect
            ' gets 3 rows by 52 columns and flexRoom gets 1 row by 31.
            objFlexClass.Rows.Count = 3
            objFlexClass.Cols.Count = 52
            objFlexClass.Visible = False
            objFlexClass = Nothing

            objFlexClass1 = flexOther
            objFlexClass1.Rows.Count = 2
            objFlexClass1.Cols.Count = 30
            objFlexClass1.Visible = False
            objFlexClass1 = Nothing

            objFlexClass2 = flexRoomEdit1
            objFlexClass2.Rows.Count = 3
            objFlexClass2.Cols.Count = 31
            objFlexClass2.Visible = False
            objFlexClass2 = Nothing

            objFlexClass3 = flexRoom
            objFlexClass3.Rows.Count = 1
            objFlexClass3.Cols.Count = 31
            objFlexClass3.Visible = False
            objFlexClass3 = Nothing
            'レイアウトパターン取得
            Call GetLayout_DB()
            ' The page count passed to ProcessPageInPrint is chosen in order: JobNo 5 gives 1;
            ' otherwise ZumenCnt above 0 gives 13; otherwise PlanNo below 50 gives 7, and any
            ' other value gives 11. For example, JobNo 3, ZumenCnt 0 and PlanNo 65 give k = 11.
            If L_W.JobNo = 5 Then
                k = 1
            Else
                '変更図面出力指定なら全頁とする
                If L_W.ZumenCnt > 0 Then
                    k = 13
                Else
                    If L_W.PlanNo < 50 Then
                        k = 7
                    Else
                        ' ChangeNo = 2　余熱空調対応
                        k = 11
                    End If
                End If
            End If

            'マス見積り用
            L_W.ZumenID = 1

            'All印刷フラグ・・・０なら単独印刷
            L_W.AllPrintSw = 0

            ' The result of ProcessPageInPrint is ignored, so setup continues either way.
            If ProcessPageInPrint(k) = False Then
            End If

            '全体印刷・・・大） 16  中）12  小）8    単独印刷・・・10
            L_W.PhaseNo = 14

            ' DisplayPage runs after PhaseNo is set to 14.
            DisplayPage()

            '価格帯フラグセット
            If L_W.PriceSw = 0 Then
                ' The check box first copies PriceSw but is then hidden and forced off, and
                ' PriceSw is reset to 0. After this step the box is always unchecked and PriceSw
                ' is always 0, whatever the earlier value was.
                chkEst.Checked = False
            Else
                chkEst.Checked = True
            End If
            chkEst.Visible = False
            fraTax.Height = fraTax.Height - 15
            chkEst.Checked = False
            L_W.PriceSw = 0

            gcintPrnSw = 0
            ' The batch panel (一括印刷・一括Excel出力, chkSyu_0..9) whose parts the mode block below shows or hides:
            ' its designer leaves it hidden and nothing else shows it.
            panEco.Visible = True
            'エコモード・ライト時に仕様以外は全てはずす
            '見積印刷　仕様＆機器構成表　全てを印刷する
            If gIni.intEcoMode = 1 Then
                ' Every branch sets intKankiCalc to 0. EcoMode is tested before MescMode, so an
                ' EcoMode of 1 takes this branch even when MescMode is "PANA". Plans 61 to 69,
                ' which are strictly between 60 and 70, also get chkSyu(1) unchecked and disabled.
                gIni.intKankiCalc = 0
                fraAll.Visible = True
                '換気計算の違い　換気のみ無し
                If L_W.PlanNo > 60 And L_W.PlanNo < 70 Then
                    chkSyu(1).CheckState = CheckState.Unchecked
                    chkSyu(1).Enabled = False
                End If
                cmdAllExcel.Visible = True
            ElseIf gMesc.MescMode = "PANA" Then
                '通常見積印刷　仕様＆見積書を印刷する
                gIni.intKankiCalc = 0
                fraAll.Visible = False
                cmdAllExcel.Visible = False
            Else
                '換気計算の違い　換気のみ無し
                gIni.intKankiCalc = 0
                fraAll.Visible = True
                cmdAllExcel.Visible = True
            End If
            If gIni.intCustomer = 1 Then
                gIni.intKankiCalc = 0
            End If

            '見積印刷の場合、内容印刷・一式印刷をしない
            If gIni.intEcoMode = 1 Then
                ' Excel buttons 0 to 2 are disabled only when EcoMode is 1 and intCustomer is 0.
                ' In Load, MescMode "119" or "3" produces exactly this combination.
                If gIni.intCustomer = 0 Then
                    'INI用見積印刷
                    cmdExcel(0).Enabled = False
                    cmdExcel(1).Enabled = False
                    cmdExcel(2).Enabled = False
                End If
            End If
            '--------------------------------------------------------------------
            'お子さまセンサー
            If L_W.PlanNo = 80 Then
            End If

            ' Preview 6 and chkSyu_5 start disabled. They are enabled only for plan 80, and only
            ' when some tblBuzaiD row with Kigou 'R' has a Dsyu code in the lists below.
            cmdPreview(6).Enabled = False
            chkSyu_5.Enabled = False
            j = 0
            If L_W.PlanNo = 80 Then
                Dim cmdRDO2 As New OleDb.OleDbCommand
                cmdRDO2.Connection = gcnDatabase
                cmdRDO2.CommandText = "select * from tblBuzaiD WHERE Kigou='R' order by HontID"
                Dim RDOes2 As OleDb.OleDbDataReader = cmdRDO2.ExecuteReader
                If RDOes2.HasRows = False Then
                End If
                Do Until RDOes2.Read = False
                    ' All three Case groups do the same thing: set j to 1 and stop. For example, a
                    ' row with Dsyu "S3" enables the controls. A code not listed, such as "N51",
                    ' lets the loop go on to the next row, and if no row matches, j stays 0.
                    Select Case (RDOes2!Dsyu.ToString)
                        Case "N0", "N1", "N2", "S0", "S1", "N3", "N4"
                            j = 1
                            Exit Do
                        Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15", "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                            j = 1
                            Exit Do
                        Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30", "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50", "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                            j = 1
                            Exit Do
                    End Select
                Loop
                RDOes2.Close()
            End If

            If j = 1 Then
                cmdPreview(6).Enabled = True
                chkSyu_5.Enabled = True
                If gIni.intEcoMode = 1 Then
                    If gIni.intCustomer = 0 Then
                    End If
                End If
            End If
            '--------------------------------------------------------------------
            '見積印刷・・・外付型熱交換器ユニット

            cmdPreview_7.Enabled = False
            chkSyu_6.Enabled = False
            ' The first row that fails the all-zero test enables the heat-exchanger controls. For
            ' plan 80, tblHinbanD rows with Syu other than 2 are checked. For other plans,
            ' tblHinban rows with KikiType other than 1 are checked, and a non-zero EffectQ0,
            ' EffectQ1 or EffectQ enables the controls.
            If L_W.PlanNo = 80 Then
                Dim cmdGR As New OleDb.OleDbCommand
                cmdGR.Connection = gcnDatabase
                cmdGR.CommandText = "select * from tblHinbanD WHERE Syu<>2 order by HontID,BuzaiID"
                Dim GR As OleDb.OleDbDataReader = cmdGR.ExecuteReader
                If GR.HasRows = False Then
                End If
                Do Until GR.Read = False
                    ' VB And does not short-circuit, so GetKikiFlg_N and IsSizen_All run for every
                    ' row. A row counts as zero only when RAQ1 and SAQ1 are both 0 and IsSizen_All
                    ' returns 1. For example, RAQ1 0, SAQ1 0 with IsSizen_All 0 enables the
                    ' controls.
                    If CSngSafty(GR!RAQ1.ToString) = 0 And CSngSafty(GR!SAQ1.ToString) = 0 And IsSizen_All(GetKikiFlg_N(GR!Hinban.ToString)) = 1 Then
                    Else
                        cmdPreview_7.Enabled = True
                        chkSyu_6.Enabled = True
                        Exit Do
                    End If
                Loop
                GR.Close()
            Else
                Dim cmdGR As New OleDb.OleDbCommand
                cmdGR.Connection = gcnDatabase
                cmdGR.CommandText = "select * from tblHinban WHERE KikiType<>1 order by RoomID"
                Dim GR As OleDb.OleDbDataReader = cmdGR.ExecuteReader
                If GR.HasRows = False Then
                End If
                Do Until GR.Read = False
                    If CSngSafty(GR!EffectQ0.ToString) = 0 And CSngSafty(GR!EffectQ1.ToString) = 0 And CSngSafty(GR!EffectQ.ToString) = 0 Then
                    Else
                        cmdPreview_7.Enabled = True
                        chkSyu_6.Enabled = True
                        Exit Do
                    End If
                Loop
                GR.Close()
            End If

            ' 見積印刷・・・有圧換気扇
            chkSyu_8.Enabled = False
            cmdPreview_8.Enabled = False
            i = 0
            If L_W.PlanNo = 80 Then
                Dim cmdGR As New OleDb.OleDbCommand
                cmdGR.Connection = gcnDatabase
                cmdGR.CommandText = "select * from tblBuzaiD WHERE Kigou='v' order by HontID"
                Dim GR As OleDb.OleDbDataReader = cmdGR.ExecuteReader
                If GR.HasRows = False Then
                End If
                Do Until GR.Read = False
                    ' The query already filters on Kigou 'v', so the first row whose Kigou equals
                    ' "v" enables both controls and stops the loop.
                    If GR!Kigou.ToString = "v" Then
                        chkSyu_8.Enabled = True
                        cmdPreview_8.Enabled = True
                        Exit Do
                    End If
                Loop
                GR.Close()
            End If

            chkKyokuPrn.Visible = False

            '見積入力データがあるかチェック
            If IsHandInData() = 1 Then
                lblHandIn.Visible = True
            Else
                lblHandIn.Visible = False
            End If

            '直送データ・・・未集計データがあるかチェック
            If IsMituLogData() = 1 Then
                lblMituLog.Visible = True
            Else
                lblMituLog.Visible = False
            End If


            '営業所のみ送り先を読む
            If L_W.PlanGroupNo > 1 Then
                SetSankouOutLocal()
            End If
            If L_W.SankouOutLocal = 1 Then
                chkSankou.Checked = True
            Else
                chkSankou.Checked = False
            End If

            lngPlanGroupNo = L_W.PlanGroupNo

            '計画毎
            If (lngPlanGroupNo = 1) Then
                ' 本社は使用可
                chkSankou.Enabled = True
            Else
                ' 営業所は使用不可
                chkSankou.Enabled = False
            End If


            ' 改訂
            Call SetReadRevision(0)

            ' 本社で、改訂中で、見積入力改訂を登録していない場合
            If gintRevision_flg = 1 And gintRevision_Ini_D = 0 And gintRevision_id_D = 0 Then
                ' These three controls are disabled only when all three revision values meet the
                ' condition, as read just after SetReadRevision(0).
                cmdPreview_4.Enabled = False
                cmdPrint_4.Enabled = False
                cmdExcel_2.Enabled = False
            End If

            Me.Cursor = Cursors.Default

            ' "START" marks setup as finished, so the Tag test above fails on every later
            ' activation.
            Me.Tag = "START"
        End If

        'ウィンドウがアクティブになった時の処理
        If Me.WindowState = FormWindowState.Minimized Then  ' 最小化なら
            ' A minimized form is restored, hidden and shown again to bring it forward, then
            ' pinned TopMost. Any activation while the form is not minimized clears TopMost, so
            ' the pin lasts only until that next activation.
            Me.WindowState = FormWindowState.Normal ' ウィンドウを表示
            Me.Hide() 'ウィンドウを一度隠す
            Me.Show() 'ウィンドウを表示して最前面に表示
            Me.TopMost = True '常に最前面セット
        Else
            Me.TopMost = False    '常に最前面解除
        End If

    End Sub

    ''' <summary>
    ''' Load runs before the first activation. Changing drive and directory to the program folder
    ''' makes relative paths resolve there, and a failed CheckExecute ends the program at once.
    ''' </summary>
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        'ドライブ移動
        ChDrive(My.Application.Info.DirectoryPath)
        'カレントディレクトリの変更
        ChDir(My.Application.Info.DirectoryPath)

        'Execの2重起動をチェック
        If CheckExecute() = False Then
            Me.Close()
            End
        End If


        ' MescMode "119" gives EcoMode 1 with Customer and Eigyou 0; "2" sets Customer to 1; "3"
        ' sets Eigyou to 1. Any other non-empty value, and an empty one, leaves gIni unchanged.
        If gMesc.MescMode <> "" Then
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

        ' This marker makes the first Activated event run the one-time setup.
        Me.Tag = "Initialize"

        InitiailizeControl()
        ' If the stored state is Minimized, the first activation goes through the restore block at
        ' the end of Activated.
        WindowState = gIni.intWindowState
        Me.Top = gIni.lngTop
        Me.Left = gIni.lngLeft
        ' Setting the maximum and minimum to the form's current size stops the user from resizing
        ' it.
        Me.MaximumSize = New System.Drawing.Size(Me.Width, Me.Height)
        Me.MinimumSize = New System.Drawing.Size(Me.Width, Me.Height)

    End Sub

#End Region

End Class
