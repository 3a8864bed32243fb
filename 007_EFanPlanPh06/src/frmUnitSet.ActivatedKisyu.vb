' Builds and runs a per-unit batch settings form for equipment listed in frmMain.flexSystem. On
' first activation it scans flexSystem and keeps each unit that is not excluded and has at least
' one qualifying point row in frmMain.flexPoint. Each kept unit goes into cboKisyu and into
' parallel hidden lists that share the combo's indexes, with separate lists for flag 0 and flag 1
' units. Me.Tag works as a state gate: Load sets "Initialize", Activated runs once and clears it,
' and the selection handler does nothing until it is empty. Changing the selected unit can save
' pending edits through UpdateUnitData before SetBuzaiDisp loads the new one, and closing resets
' frmMain's read modes and deletes two work files.
Partial Public Class frmUnitSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' fraMess is the wait overlay that cboKisyu_SelectedIndexChanged shows, with its text in
    ''' lblMess, while the hood and grille lists are rebuilt.
    ''' </summary>
    Public WithEvents fraMess As System.Windows.Forms.Panel
    Public WithEvents lblMess As System.Windows.Forms.Label

    ''' <summary>
    ''' Activated fires on every activation, but the body runs only while Tag is "Initialize". It
    ''' switches Tag to "InitStart" at once, so a re-activation after its message box cannot repeat
    ''' the scan.
    ''' </summary>
    Private Sub frmUnitSet_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

        Dim pRowS, pRowH As Short
        Dim intCount As Integer = 0
        Dim intPcol As Short = 0
        Dim pFlg As Short
        Dim pH_Row As Short
        Dim intPoint As Integer
        Dim I As Short
        Dim intEndRow As Short = 0
        Dim strSystemFlg As String

        '初期コントロール設定
        If Me.Tag = "Initialize" Then
            Me.Tag = "InitStart"
            strSystemFlg = ""
            pFlg = 0
            intPoint = 0
            pRowH = 0
            I = 0
            pH_Row = 0
            ' Row 0 is skipped as the header. pFlg ends as 0 for shared or individual systems, 1
            ' for local systems, air conditioning that IsPAC does not return 1 for, and other
            ' systems where IsZiaTen returns 1, and 9 for everything else.
            For pRowS = 1 To frmMain.flexSystem.Rows.Count - 1
                intPcol = CShort(frmMain.flexSystem.Item(pRowS, 11))
                strSystemFlg = frmMain.flexSystem.Item(pRowS, 2)
                '******チェック項目******
                ' 戻り値　0=対象、1=対象外
                Select Case strSystemFlg
                    Case "共用", "個別", "共用1", "共用2", "共用3", "共用4", "共用5", "共用6"
                        pFlg = 0
                    Case "局所"
                        pFlg = 1
                    Case "空調"
                        pFlg = 1
                        '除外対象チェック
                        '空調の場合、部材がSUだと対象外
                        If IsPAC(GetKikiFlg_N(frmMain.flexSystem.Item(pRowS, basSetDuctA.HontaiIndex.ProductNo))) = 1 Then
                            pFlg = 9
                        End If
                    Case Else
                        pFlg = 9
                        '除外対象チェック
                        '自動手動転換の場合、全熱だとOK
                        If IsZiaTen(GetKikiFlg_N(frmMain.flexSystem.Item(pRowS, basSetDuctA.HontaiIndex.ProductNo))) = 1 Then
                            pFlg = 1
                        End If
                End Select

                ' A column 11 value of 23, 24 or 4 excludes the row whatever its system type.
                If intPcol = 23 Then
                    pFlg = 9
                End If
                If intPcol = 24 Then
                    pFlg = 9
                End If
                If intPcol = 4 Then
                    pFlg = 9
                End If

                If pFlg = 9 Then Continue For
                'ポイントのチェック
                intPoint = CInt(frmMain.flexSystem.Item(pRowS, 9))

                pH_Row = 0
                ' FindRow searches column 0 from row 1 for a full-text match, and -1 means the
                ' point is absent. The loop then runs to the end of the grid and counts every row
                ' with this point, type D, V or v, and column 7 not 9999, not only adjacent rows.
                ' For example, point 12 with a "D" row whose column 7 is 100 and a "V" row whose
                ' column 7 is 9999 gives pH_Row = 1.
                pRowH = CShort(frmMain.flexPoint.FindRow(CStr(intPoint), 1, 0, False, True, False))
                If pRowH <> -1 Then
                    For I = pRowH To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(I, 0) = intPoint Then
                            If frmMain.flexPoint.Item(I, 2) = "D" Or frmMain.flexPoint.Item(I, 2) = "V" Or frmMain.flexPoint.Item(I, 2) = "v" Then
                                If frmMain.flexPoint.Item(I, 7) <> 9999 Then
                                    pH_Row = pH_Row + 1
                                End If
                            End If
                        End If
                    Next I
                End If

                ' All lists added here stay index-aligned with cboKisyu, so
                ' lstBuzaiID.Items(cboKisyu.SelectedIndex) gives the selected unit's part ID.
                If pH_Row > 0 Then
                    cboKisyu.Items.Add(frmMain.flexSystem.Item(pRowS, 1))   '品番
                    lstBuzaiID.Items.Add(frmMain.flexSystem.Item(pRowS, 9))   '部材ID
                    lstHontaiRow.Items.Add(pRowS)  'flexSystem_Row
                    lstHinbanAll.Items.Add(frmMain.flexSystem.Item(pRowS, 1))   '品番
                    lstBuzaiIDAll.Items.Add(frmMain.flexSystem.Item(pRowS, 9))   '部材ID
                    lstHontaiRowAll.Items.Add(pRowS)  'flexSystem_Row
                    If pFlg = 0 Then
                        lstHinban0.Items.Add(frmMain.flexSystem.Item(pRowS, 1))   '品番
                        lstBuzaiID0.Items.Add(frmMain.flexSystem.Item(pRowS, 9))   '部材ID
                        lstHontaiRow0.Items.Add(pRowS)  'flexSystem_Row
                    Else
                        lstHinban1.Items.Add(frmMain.flexSystem.Item(pRowS, 1))   '品番
                        lstBuzaiID1.Items.Add(frmMain.flexSystem.Item(pRowS, 9))   '部材ID
                        lstHontaiRow1.Items.Add(pRowS)  'flexSystem_Row
                    End If
                End If
            Next pRowS

            ' On this early exit Tag stays "InitStart", so the selection handler stays inert while
            ' the form is cancelled.
            If cboKisyu.Items.Count = 0 Then
                MsgBox("天井設置用機器がありません。", MsgBoxStyle.OkOnly, "ユニット毎での一括設定")
                Cancel_Button_Click(Cancel_Button, New System.EventArgs())
                Exit Sub
            End If

            Call RoomNameSet()

            cboRoom.Enabled = False
            txtRoomName.Enabled = False
            cboFloor.Enabled = False
            cboKobetu.Enabled = False
            cboFloor_A.Enabled = False
            lblSW.Enabled = False
            cboSW.Enabled = False

            ' -1 ensures the first real selection never matches the same-part check in the
            ' selection handler, and clearing Tag is what lets that handler run.
            mintNowIndex = -1   '初期化
            mintNowBuzaiID = -1   '初期化
            Me.Tag = ""
            cboKisyu.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Zeroes the four read-mode flags on frmMain, then removes the PH06 work files if they exist.
    ''' </summary>
    Private Sub frmUnitSet_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim strFan As String
        '画面モードクリア
        frmMain.mintHoodReadMode = 0        'フード／床吹出口用のワンワン
        frmMain.mintHoodReadModeAll = 0     '空調機等、ダクトマス含めの全ての部材のワンワン
        frmMain.mintHoodReadDuct = 0        '空調機等、ダクトマス含めの全ての部材 × ダクトにを読み込むかのフラグ
        frmMain.mintHoodReadInOut = 0       '外気処理GUI用

        'ユーザーユニット最終処理
        strFan = ""
        strFan = gIni.strWorkFolder & "\PH06_FE.DAT"
        If My.Computer.FileSystem.FileExists(strFan) Then
            My.Computer.FileSystem.DeleteFile(strFan)
        End If
        strFan = gIni.strWorkFolder & "\PH06_HGA.DAT"
        If My.Computer.FileSystem.FileExists(strFan) Then
            My.Computer.FileSystem.DeleteFile(strFan)
        End If
    End Sub

    Private Sub frmUnitSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Tag = "Initialize"           '初期コントロール設定

        InitiailizeControl()
    End Sub

    Private Sub cboKisyu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKisyu.SelectedIndexChanged

        Dim strMsg As String = ""
        Dim intFloor As Short

        '----
        If Me.Tag <> "" Then Exit Sub
        '----
        Call flexHood_LostFocus(flexHood, New System.EventArgs)        'フード
        Call flexGril_LostFocus(flexGril, New System.EventArgs)      'グリル
        Call flexDuct_LostFocus(flexDuct, New System.EventArgs)        'ダクト系
        flexHood.Enabled = False    ' Hood
        flexGril.Enabled = False    ' グリルエリア
        flexDuct.Enabled = False    ' ダクトエリア

        ' The grids are disabled before this check. A revert to mintNowIndex re-enters this
        ' handler and exits here, because that index holds mintNowBuzaiID. The outer call then
        ' re-enables the grids.
        If mintNowBuzaiID = lstBuzaiID.Items.Item(cboKisyu.SelectedIndex) Then Exit Sub
        '外気機器の場合の読込を飛ばす
        If strHinban_OutHood100 = "" And strHinban_OutHood150 = "" Then
            lblMess.Text = "データ準備中・・・" & vbCrLf & " - しばらくお待ち下さい - "
            fraMess.Visible = True
            fraMess.BringToFront()
            Call Application.DoEvents()
            Me.Cursor = Cursors.WaitCursor
            '初期化のフラグ
            With frmHinSelect.flexHinban
                .Rows.Count = 2
                .Cols.Count = 30
                .Rows.Fixed = 1
                .Cols.Fixed = 0
            End With
            Call setHoodList()      'フードList
            Call setGrilList()      'グリルList
            fraMess.Visible = False
            Me.Cursor = Cursors.Default
        End If
        ' mintRevSw = 1 marks unsaved edits to the unit being left. Answering No skips
        ' UpdateUnitData, and the new unit is still loaded below.
        If mintRevSw = 1 Then

            strMsg = "現在表示されている内容は変更されたものです。" & vbCrLf _
                                        & "変更を適用しますか？"
            If MsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "機種選択の変更") = MsgBoxResult.Yes Then
                If cboSW.Visible = True Then
                    ' When the switch combo is shown, a selection is required before saving.
                    ' Failing this check reverts the combo and keeps the old unit on screen.
                    If cboSW.Text = "" Or cboSW.SelectedIndex < 0 Then
                        MsgBox("スイッチが未選択です。", MsgBoxStyle.Information, "確認")
                        cboKisyu.SelectedIndex = mintNowIndex
                        flexHood.Enabled = True
                        flexGril.Enabled = True
                        flexDuct.Enabled = True
                        Exit Sub
                    End If
                End If

                If MintKobetu = 1 Then
                    ' For individual ("個別") units, a zero floor taken from lbl6.Tag through
                    ' CIntSafty, or a blank room, blocks the save.
                    intFloor = CIntSafty(lbl6.Tag)
                    If intFloor = 0 Or cboRoom.Text = "" Then
                        strMsg = "部屋名が未設定です。" _
                               & "リストより選択してください。" & vbCrLf _
                               & "　※ 換気計算の判定が正しく出来なくなります。"
                        MsgBox(strMsg, MsgBoxStyle.Information, "「個別」部屋設定ﾁｪｯｸ")
                        cboKisyu.SelectedIndex = mintNowIndex
                        flexHood.Enabled = True
                        flexGril.Enabled = True
                        flexDuct.Enabled = True
                        Exit Sub
                    End If
                End If

                ' The form stays disabled during the save and the reload below, so no input
                ' reaches it until they return.
                Me.Enabled = False
                UpdateUnitData()

                Me.Enabled = True
            End If
        End If
        ' The edit flag is cleared and the current hinban, index and part ID are updated before
        ' SetBuzaiDisp, so the next selection compares against this unit.
        mintRevSw = 0
        mstrNowHinban = cboKisyu.Text
        mintNowIndex = cboKisyu.SelectedIndex
        mintNowBuzaiID = lstBuzaiID.Items.Item(cboKisyu.SelectedIndex)
        Me.Enabled = False
        SetBuzaiDisp()
        Me.Enabled = True
    End Sub
End Class
