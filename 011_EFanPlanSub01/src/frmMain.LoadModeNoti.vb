' Runs as a hidden batch step. On first activation it reads SUB01.DAT, loads the room, selection,
' unit, part, point and connection grids, builds the ventilation sheet through ExcelKanki, writes
' a result code back into SUB01.DAT and ends the process. Load maps gMesc.MescMode onto the gIni
' flags and wires the control arrays. The "Initialize" tag links Load to Activated so the job runs
' only once. The notch and RA/SA handlers recompute the operating point and the duct sheet for the
' current flexSystem2 row.
Option Strict Off
Option Explicit On

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Private mstrKanriNo As String   '管理No (SUB01.DAT 1行目)
    Private mintMode As Short       '処理区分 (2行目) 0:Excel 1:プレビュー 2:印刷 3:プレビュー(機器チェック無し)
    Private mintPlanNo As Short     'プランNo (3行目)
    ' 007 の系統一覧 (SetDuctSheet が浴室の口 BR1/BR2 を読む)。011 は系統を flexSystem2 に読むので空のまま
    Friend flexSystem As New C1.Win.C1FlexGrid.C1FlexGrid

    '/////////////////////////////////////////////////////////////////////////
    '//   フォームロード
    '/////////////////////////////////////////////////////////////////////////
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '画面処理と、MESCが異なる部分をモード設定において吸収する。
        If gMesc.MescMode <> "" Then
            ' Only the values "119", "2" and "3" change gIni. An empty or any other MescMode
            ' leaves the existing flags as they are.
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
        Call InitiailizeControl()
        ' The tag is set after the arrays are wired. Activated clears it on its first run, so
        ' later activations return at once.
        Me.Tag = "Initialize"
    End Sub

    ' コントロール配列の設定
    Private Sub InitiailizeControl()
        Dim i As Short

        cmdMode(0) = cmdMode_0
        cmdMode(1) = cmdMode_1
        cmdMode(2) = cmdMode_2
        ' Each cmdNoti_0 to cmdNoti_15 must exist somewhere in the control tree. Find returns an
        ' empty array for a missing name, and indexing (0) into it throws.
        For i = 0 To 15
            cmdNoti(i) = Me.Controls.Find("cmdNoti_" & i, True)(0)
        Next
        optRASA(0) = optRASA_0
        optRASA(1) = optRASA_1
        flexAreaCalcArea(0) = flexAreaCalc
        flexAreaCalcArea(1) = flexAreaCalc_1
        flexAreaCalcArea(2) = flexAreaCalc_2
        flexAreaCalcArea(3) = flexAreaCalc_3
        flexAreaCalcArea(4) = flexAreaCalc_4
        flexAreaCalcArea(5) = flexAreaCalc_5
        flexAreaCalcArea(6) = flexAreaCalc_6
    End Sub

    '/////////////////////////////////////////////////////////////////////////
    '//   フォームアクティベート : SUB01.DAT を読み、換気計算書を作って終了
    '/////////////////////////////////////////////////////////////////////////
    Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        If Me.Tag <> "Initialize" Then Exit Sub
        Me.Tag = ""
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Zero size and zero opacity keep the form out of sight while the grids load and the sheet
        ' is built.
        Me.Height = 0
        Me.Width = 0
        Opacity = 0

        ' When this fails, Cancel writes -9 and ends the process. Otherwise mintMode Mod 3 picks
        ' the mode button, so mode 3 maps to cmdMode(0). cmdMode_Click reads mintMode itself, not
        ' the sender.
        If ReadSubDat("SUB01.DAT", mstrKanriNo, mintMode, mintPlanNo) = False Then
            Call Cancel()
            Exit Sub
        End If

        ' モード出力
        Call cmdMode_Click(cmdMode(mintMode Mod 3), New System.EventArgs())
    End Sub

    '/////////////////////////////////////////////////////////////////////////
    '//   モード : 表を読み込み、換気計算書を作る。PQ 不一致なら -999 を返す
    '/////////////////////////////////////////////////////////////////////////
    Private Sub cmdMode_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdMode_0.Click, cmdMode_1.Click, cmdMode_2.Click
        Dim fnum As Short
        Dim strFilePass As String

        ' ***** 計算数値初期化 *****
        Call SetMathMethod()

        ' The grid shapes are set before any reader fills them. Where the column count comes from
        ' an enum's name count, adding an enum member widens the grid. flexBuzai gets one column
        ' more than its enum.
        flexRoom.Rows.Count = 3 : flexRoom.Cols.Count = 31 : flexRoom.Rows.Fixed = 2 : flexRoom.Cols.Fixed = 0
        flexSelect.Rows.Count = 3 : flexSelect.Cols.Count = [Enum].GetNames(GetType(SelectTextMatrixIndex)).Length
        flexOther.Rows.Count = 2 : flexOther.Cols.Count = 23
        ' 本体・部材の表は列の列挙の数だけ列を持つ
        flexSystem2.Rows.Count = 1 : flexSystem2.Cols.Count = [Enum].GetNames(GetType(HontaiIndex)).Length : flexSystem2.Rows.Fixed = 1 : flexSystem2.Cols.Fixed = 0
        flexBuzai.Rows.Count = 1 : flexBuzai.Cols.Count = [Enum].GetNames(GetType(BuzaiIndex)).Length + 1 : flexBuzai.Rows.Fixed = 1 : flexBuzai.Cols.Fixed = 0
        flexPoint.Rows.Count = 1 : flexPoint.Cols.Count = 13 : flexPoint.Rows.Fixed = 1 : flexPoint.Cols.Fixed = 0
        flexConn.Rows.Count = 1 : flexConn.Cols.Count = 10 : flexConn.Rows.Fixed = 1 : flexConn.Cols.Fixed = 0
        flexBuzaiVHS.Rows.Count = 1 : flexBuzaiVHS.Cols.Count = 12 : flexBuzaiVHS.Rows.Fixed = 1 : flexBuzaiVHS.Cols.Fixed = 0
        flexBuzaiKitchen.Rows.Count = 1 : flexBuzaiKitchen.Cols.Count = 17 : flexBuzaiKitchen.Rows.Fixed = 1 : flexBuzaiKitchen.Cols.Fixed = 0
        Call InitSheetControl()
        flexDuctC.Cols.Count = [Enum].GetNames(GetType(DuctCIndex)).Length

        Call ReadRoomData(flexRoom, 99)
        Call ReadRoomDataSen(flexSelect)
        Call ReadKankiSitei()
        ' Each of these readers returning False cancels. Cancel writes -9 to SUB01.DAT and ends
        ' the process, so later grids are never read.
        If ReadHontaiData(flexSystem2) = False Then Call Cancel() : Exit Sub
        If ReadBuzaiData(flexBuzai) = False Then Call Cancel() : Exit Sub
        If ReadPointData(flexPoint) = False Then Call Cancel() : Exit Sub
        If ReadConnData(flexConn) = False Then Call Cancel() : Exit Sub
        ' プラン 50 以上 : 表紙の機器の行が読むダクト表 (flexDuctB/C) を 018 と同じく作る
        If mintPlanNo >= 50 Then Call ProcessPageInCalcDuct()

        ' 隠したまま計算に使う P-Q 画面 : コントロール配列とダクト種類を用意しておく (PrintPQPipe が使う)。
        ' ダクト種類のマスタが無くても配列は先に入るので、止めずに進む
        On Error Resume Next
        frmHinPQDuct.Tag = "Initialize"
        frmHinPQDuct.InitilizeControls()
        On Error GoTo 0

        Call GetExcelVer()
        ' ExcelKanki can set gintPQ_NG, so it is cleared first and tested only after the sheet is
        ' built.
        gintPQ_NG = 0
        ' プレビューだけは画面を出してから
        If mintMode = 1 Or mintMode = 3 Then Me.Show()
        Call ExcelKanki(mintMode)
        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' If airflow and PQ do not match, the file is deleted and recreated so it holds only
        ' "-999". End then stops the process before the final Cancel can overwrite that code.
        If gintPQ_NG = PQ_NGKIND.プレ排出 Then
            ' 判定風量と PQ 計算書の風量が合わない : 010 へ -999 を返す
            strFilePass = gIni.strUserFolder & "\SUB01.DAT"
            If My.Computer.FileSystem.FileExists(strFilePass) Then My.Computer.FileSystem.DeleteFile(strFilePass)
            fnum = FreeFile()
            ' The file is opened for write with read and write locked, using a 256-byte record
            ' length, the same as Cancel.
            FileOpen(fnum, strFilePass, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
            PrintLine(fnum, "-999")
            FileClose(fnum)
            Me.Close()
            End
        End If

        ' Normal completion also ends here, so a successful run leaves -9 in SUB01.DAT, just as a
        ' read failure does.
        Call Cancel()
    End Sub

    '終了 : SUB01.DAT に -9 を返して終わる
    Private Sub Cancel()
        Dim strFilePass As String
        Dim fnum As Short
        strFilePass = gIni.strUserFolder & "\SUB01.DAT"
        If My.Computer.FileSystem.FileExists(strFilePass) Then My.Computer.FileSystem.DeleteFile(strFilePass)
        fnum = FreeFile()
        FileOpen(fnum, strFilePass, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
        PrintLine(fnum, "-9")
        FileClose(fnum)
        Me.Close()
        End
    End Sub

    'ノッチ選択 : 押されたボタンのノッチ (1～) を選ぶ
    Public Sub cmdNoti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoti_0.Click, cmdNoti_1.Click, _
            cmdNoti_2.Click, cmdNoti_3.Click, cmdNoti_4.Click, cmdNoti_5.Click, cmdNoti_6.Click, cmdNoti_7.Click, cmdNoti_8.Click, _
            cmdNoti_9.Click, cmdNoti_10.Click, cmdNoti_11.Click, cmdNoti_12.Click, cmdNoti_13.Click, cmdNoti_14.Click, cmdNoti_15.Click
        Dim i As Short
        If sender Is Nothing Then Exit Sub
        ' Len("cmdNoti_") is 8, so Mid starts at the digits. For example, "cmdNoti_12" gives 12
        ' and SelectNoti 13. The loop below then highlights button 12 and resets the rest.
        SelectNoti = CShort(Mid(sender.Name, Len("cmdNoti_") + 1)) + 1
        For i = 0 To 15
            If i = SelectNoti - 1 Then
                cmdNoti(i).BackColor = System.Drawing.Color.LightSalmon
            Else
                cmdNoti(i).BackColor = System.Windows.Forms.Control.DefaultBackColor
            End If
        Next
        ' 運転点 (007 の cmdNoti_Click と同じ) : このノッチの P-Q 曲線とダクト抵抗の交点の風量で系統を計算し直す
        Dim sngQ(50), sngP(50), sngQmax, sngPmax, sngX, sngY As Single
        ' The curve is for the selected notch on the current RA/SA side. Its intersection point
        ' (sngX, sngY) feeds CalcDuct, and only the airflow is shown.
        Call GetPqPointSpline(SelectNoti, L_W.Hz, SelectRASA, sngQ, sngP, lblHinban.Text, sngQmax, sngPmax, 1)
        Call mSpline(sngQ, sngP)
        Call mPQ_Plot(sngQ, sngP, sngX, sngY)
        Call CalcDuct(1, Trim(lblHinban.Text), SelectRASA, sngX, sngY)
        lblQ1.Text = Format(sngX, "0.00")
    End Sub

    '排気側 : 系統のダクトシート (flexRA) を排気で組み (007 の cmdRA_Click と同じ)、P-Q を計算し直す
    Public Sub cmdRA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRA.Click
        ' SelectRASA must be set before SetDuctSheet and DisplayPQ run, because both rebuild for
        ' the side this field names. cmdSA_Click differs from this handler only in the value it
        ' sets.
        SelectRASA = 0
        cmdRA.BackColor = System.Drawing.Color.LightSalmon
        cmdSA.BackColor = System.Windows.Forms.Control.DefaultBackColor
        ' The BuzaiID column and column 1 of the current flexSystem2 row choose which duct sheet
        ' is built.
        Call SetDuctSheet(CIntSafty(flexSystem2.Item(flexSystem2.Row, HontaiIndex.BuzaiID)), flexSystem2.Item(flexSystem2.Row, 1))
        Call DisplayPQ(lblHinban.Text)
    End Sub

    '給気側 : 系統のダクトシート (flexRA) を給気で組み (007 の cmdSA_Click と同じ)、P-Q を計算し直す
    Public Sub cmdSA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSA.Click
        SelectRASA = 1
        cmdSA.BackColor = System.Drawing.Color.LightSalmon
        cmdRA.BackColor = System.Windows.Forms.Control.DefaultBackColor
        Call SetDuctSheet(CIntSafty(flexSystem2.Item(flexSystem2.Row, HontaiIndex.BuzaiID)), flexSystem2.Item(flexSystem2.Row, 1))
        Call DisplayPQ(lblHinban.Text)
    End Sub
End Class
