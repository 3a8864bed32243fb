' Switches the duct display to the SA side for the system selected in flexSystem2, and rebuilds
' the duct calculation whenever the selection in that grid moves. cmdSA_Click reads the selected
' row and prepares the sheet. It then finds the first local terminal row in flexRA and collects
' that row's pipe IDs into the global gintDevBuzaiID and gintDevCnt. It loads stored data through
' ReadDevQData, sets the button states, shows P/Q and saves an undo snapshot. SelectRASA is shared
' state: the click sets it, and the row-change handler reads it in phase 10.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub cmdSA_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSA.Click

        Dim intKRow As Short
        Dim strSystemNo As String
        Dim intBuzaiID As Short
        Dim intKikiFlg As Integer
        Dim intN As Short
        Dim intI As Short
        Dim intJ As Short
        Dim intk As Short
        Dim intCnt As Short
        Dim intDevIDCnt As Short
        Dim intEndIndex As Short
        Dim intSW As Short
        Dim strSaveFileName As String
        Dim NRet As Boolean
        Dim ib, i5 As Short

        ' Once SA is selected, further clicks do nothing until something else resets SelectRASA.
        If SelectRASA = 1 Then Exit Sub

        SelectRASA = 1

        cmdSA.BackColor = System.Drawing.Color.Gold
        cmdRA.BackColor = System.Windows.Forms.Control.DefaultBackColor

        strSystemNo = flexSystem2.Item(flexSystem2.Row, 1)

        intBuzaiID = CIntSafty(flexSystem2.Item(flexSystem2.Row, HontaiIndex.BuzaiID))

        intKikiFlg = basSetData.GetKikiFlg_N(strSystemNo)
        ' フレキシブルグリッド２に格納されている、
        ' 局所パターン及び、系統ＮＯｔｃｈを使用する
        If IsGyoumu10(intKikiFlg) = 1 Then    'HACCP標準仕様 16コール
            ' Only for systems where IsGyoumu10 returns 1 is the notch taken from the grid row;
            ' otherwise SelectNoti keeps its previous value.
            SelectNoti = CIntSafty(flexSystem2.Item(flexSystem2.Row, HontaiIndex.SASelectNotch))
        End If

        Call SetDuctSheet(intBuzaiID, strSystemNo)

        '┌────────────────────────────────────‐-┐
        '│　系統が再利用系統の場合は、ＲＡ側に対し│
        '│　処理は行わない　　　　　　　　　　　　　　　 │
        '└────────────────────────────────────‐-┘
        If IsYuuatuSangyou(basSetData.GetKikiFlg_N(strSystemNo)) < 1 Then

            ' A single row in flexRA means there is no RA data to scan. The labels are cleared and
            ' the method returns, leaving SelectRASA at 1 and the SA button gold.
            If (flexRA.Rows.Count = 1) Then

                flexRA.Rows.Count = 1
                lblP1.Text = ""
                lblQ1.Text = ""
                lblQY.Text = ""
                lblQR.Text = ""

                Exit Sub

            End If

        End If

        '初期設定
        intJ = 0
        intN = 0
        intKRow = 0
        intDevIDCnt = 0
        intI = 0
        intSW = 0
        intEndIndex = 0

        '局所データクリア
        For intI = 0 To gintTanmatuMax
            ' Clears every slot up to gintTanmatuMax, so entries left from a previously selected
            ' system cannot leak into ReadDevQData or the air check below.
            gsngDev(intI) = 0
            gintDevBuzaiID(intI) = 0
        Next intI

        ' Ｄ,Ｖ,ｖ等にぶつかるまで Ｒ行目を検索
        For intN = 2 To flexRA.Rows.Count - 1

            ' Scanning starts at row 2. A D, V or v marker ends the search before any local is
            ' found, so intKRow stays 0.
            If flexRA.Item(intN, 1) = "D" Or _
                flexRA.Item(intN, 1) = "V" Or _
                flexRA.Item(intN, 1) = "v" Then

                '該当系統に続く系統の場合
                Exit For

            Else

                If flexRA.Item(intN, 1) = "H" Or _
                    flexRA.Item(intN, 1) = "A" Or _
                    flexRA.Item(intN, 1) = "a" Or _
                    flexRA.Item(intN, 1) = "G" Or _
                    flexRA.Item(intN, 1) = "h" Or _
                    flexRA.Item(intN, 1) = "X" Or _
                    flexRA.Item(intN, 1) = "Y" Or _
                    flexRA.Item(intN, 1) = "Yt" Then

                    intKRow = intN

                    Exit For

                End If

            End If

        Next intN

        'チェックした結果該当系統にぶつかる局所がない

        If (intKRow = 0) Then

            flexSystem2.Item(flexSystem2.Row, 24) = 0

            cmdDevQ.Enabled = False

        Else

            'バルブより下流に局所がある場合
            '配管のId番号を取得
            intBuzaiID = 0
            intDevIDCnt = 0
            For intJ = 3 To flexRA.Cols.Count - 1

                ' Reads the row just below the matched marker row. Each change of ID starts a new
                ' run and adds one to both counters. A repeated ID adds to intDevIDCnt only when
                ' its column is marked T1. For example, with IDs 5,5,7,7 in columns 3–6 and T1 at
                ' column 4, the stored IDs are 5,5,7, intDevIDCnt is 3 and intEndIndex is 2.
                If intBuzaiID <> flexRA.Item(intKRow + 1, intJ) Then

                    '変わり目が局所出ない場合
                    intBuzaiID = flexRA.Item(intKRow + 1, intJ)
                    gintDevBuzaiID(intDevIDCnt) = intBuzaiID
                    intDevIDCnt = intDevIDCnt + 1
                    intEndIndex = intEndIndex + 1

                Else
                    '変わり目が局所である場合
                    If gstrWC_BR(intJ) = "T1" Then
                        intSW = 1
                        '局所ID格納
                        gintDevBuzaiID(intDevIDCnt) = intBuzaiID
                        'ID格納解除
                        intDevIDCnt = intDevIDCnt + 1
                        If intSW = 0 Then intEndIndex = intEndIndex + 1
                    End If

                End If '変わり目が局所出ない場合

            Next intJ

            '終了Indexが開始Indexを超えているなら
            If intEndIndex < 2 Then
                '局所なし
                flexSystem2.Item(flexSystem2.Row, 24) = 0
                ' Fewer than two ID runs is treated as having no local, so column 24 is reset and
                ' local calculation is unavailable.
                cmdDevQ.Enabled = False
                cmdReset.Visible = False
            Else

                '局所有り
                cmdDevQ.Enabled = True
                cmdReset.Visible = False
                'PHASE11-017に対処するための追加処理 Start
                '局所計算[button]利用不可条件追加
                If flexSystem2.Item(flexSystem2.Row, 2) = "*局所" Then
                    cmdDevQ.Enabled = False
                End If

            End If

        End If

        ' This count, not intEndIndex, is what the rest of the program sees as the number of local
        ' IDs.
        gintDevCnt = intDevIDCnt

        ib = CShort(flexSystem2.Item(flexSystem2.Row, 8))
        i5 = CShort(flexSystem2.Item(flexSystem2.Row, 9))

        ReadDevQData(ib, i5, SelectRASA)

        intk = 0
        intCnt = 0

        ' For air systems the stored local values are checked. If none of the first intEndIndex
        ' entries is positive, frmDevQ is opened in automatic-calculation mode. For these systems,
        ' both the calculation and reset buttons are then turned off.
        If IsAir(basSetData.GetKikiFlg_N(strSystemNo)) = 1 Then intCnt = 1

        If intCnt = 1 Then

            For intI = 0 To intEndIndex - 1

                ' DATAがある場合、LOOPから抜ける

                If gsngDev(intI) > 0 Then

                    intk = 1

                    Exit For

                End If

            Next intI

            If intk = 0 Then

                frmDevQ.mintAutoCalcSw = 1 '処理区分
                NRet = CBool(frmDevQ.ShowDialog(Me))

                frmDevQ = Nothing

            End If

            cmdDevQ.Enabled = False
            cmdReset.Visible = False

        End If

        'PH41-003
        If flexSystem2.Item(flexSystem2.Row, 24) = 1 Or flexSystem2.Item(flexSystem2.Row, 24) = 2 Then
            ' Column 24 set to 1 or 2 marks a row whose local calculation exists, so the button is
            ' highlighted and reset is offered, except for air systems and "*局所" rows.
            cmdDevQ.BackColor = System.Drawing.Color.LightBlue
            If intCnt = 1 Then
                cmdReset.Visible = False '空調・送風機の時はドレン冷凍なのでクリア出来ない.
            Else

                cmdReset.Visible = True
                'PHASE11-017に対処するための追加処理 Start
                If flexSystem2.Item(flexSystem2.Row, 2) = "*局所" Then
                    cmdReset.Visible = False
                End If
            End If
        Else
            cmdDevQ.BackColor = System.Windows.Forms.Control.DefaultBackColor
            cmdReset.Visible = False
        End If

        Call DisplayPQ(strSystemNo)

        strSaveFileName = gIni.strWorkFolder & "\UndoSAT.xls" 'Undo
        If System.IO.File.Exists(strSaveFileName) Then
            System.IO.File.Delete(strSaveFileName)
        End If
        'Undo
        On Error Resume Next

        ' Saves flexRA as the SA undo file after any old copy is deleted. Errors are suppressed
        ' here, so a failed save does not interrupt the click.
        flexRA.SaveExcel(strSaveFileName, "RA", CType(51, C1.Win.C1FlexGrid.FileFlags))

        On Error GoTo 0

    End Sub

    Private Sub flexSystem2_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles flexSystem2.RowColChange

        Dim strSystemNo As String = ""

        ' In phase 11, row changes are ignored while mintSystem2ChgSw is 1.
        If L_W.PhaseNo = 11 Then
            If mintSystem2ChgSw = 1 Then
                Exit Sub
            End If
        End If

        ' The handler acts only after the form's Tag has been set to "Start", and never for a row
        ' with an empty system number.
        If Me.Tag = "Start" Then

            strSystemNo = flexSystem2.Item(flexSystem2.Row, 1)
            If strSystemNo = "" Then Exit Sub

            If L_W.PhaseNo = 10 Then If SelectRASA = 1 Then gintSADisp = 1

            If L_W.PhaseNo = 10 Then
                Me.lblMess.Text = "計算書作成中・・・" & vbNewLine & "－しばらくお待ち下さい－"
                Me.fraMess.Visible = True
                Me.fraMess.BringToFront()
                ' Lets the message frame paint before DisplayDuctCalc starts its long-running
                ' work.
                Application.DoEvents()
            End If

            Call DisplayDuctCalc(strSystemNo)

            If L_W.PhaseNo = 10 Then
                Me.fraMess.Visible = False
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If

        End If

    End Sub

End Class
