' Runs as a one-shot batch step. Load collects the notch buttons and sets eco mode. The first
' Activated event reads SUB09.DAT, builds the duct data and passes it to ExcelDuct. Cancel then
' rewrites SUB09.DAT as -9 and ends the process. The Tag value set in Load makes Activated do its
' work only once. The notch and RA/SA buttons only change the shared SelectNoti and SelectRASA
' values and the duct sheet.
Option Strict Off
Option Explicit On

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private mstrKanriNo As String   '管理No (SUB09.DAT 1行目)
    Private mintMode As Short       '処理区分 (2行目) 0:Excel 1:プレビュー 2:印刷
    Private mintPlanNo As Short     '計画No (3行目)
    'linked basSetData.SetFlexZumen names frmMain.flexZumen; this program shows no drawing list
    Friend flexZumen As New System.Windows.Forms.DataGridView

    '/////////////////////////////////////////////////////////////////////////
    '//   フォームロード
    '/////////////////////////////////////////////////////////////////////////
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        ' Each of cmdNoti_0 to cmdNoti_15 is searched for anywhere in the control tree, and a name
        ' that is not found leaves Nothing in that slot.
        For i = 0 To 15
            cmdNoti(i) = Me.Controls.Find("cmdNoti_" & i, True).FirstOrDefault()
        Next
        '画面処理と、MESCが異なる部分をモード設定において吸収する。(119/2/3 はいずれもエコモード)
        If gMesc.MescMode = "119" Or gMesc.MescMode = "2" Or gMesc.MescMode = "3" Then
            gIni.intEcoMode = 1
        End If
        ' This marks the form so that the next Activated event does the batch work, and Activated
        ' clears it so that later activations return at once.
        Me.Tag = "Initialize"
    End Sub

    '/////////////////////////////////////////////////////////////////////////
    '//   フォームアクティベート : SUB09.DAT を読み、経路別ダクト組合せ表を出力して終了
    '/////////////////////////////////////////////////////////////////////////
    Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        If Me.Tag <> "Initialize" Then Exit Sub
        Me.Tag = ""
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' The form is shrunk to nothing and made fully transparent, so no window is seen while the
        ' run works.
        Me.Height = 0
        Me.Width = 0
        Opacity = 0

        ' On failure the run ends through Cancel before any grid or Excel work starts.
        If ReadSubDat("SUB09.DAT", mstrKanriNo, mintMode, mintPlanNo) = False Then
            Call Cancel()
            Exit Sub
        End If

        ' ***** 経路別ダクトデータ → Excel *****
        flexConn.Rows.Count = 1 : flexConn.Cols.Count = 10 : flexConn.Rows.Fixed = 1 : flexConn.Cols.Fixed = 0
        flexDuctSN.Cols.Count = 16   '経路別ダクト (DuctSNIndex 0～15)
        Call DuctDataCreate()
        Call GetExcelVer()
        ' Only modes 1 and 3 show the form before output, and every other mode stays hidden.
        If mintMode = 1 Or mintMode = 3 Then Me.Show()
        Call ExcelDuct(mintMode)
        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' The success path also ends here, so on both paths SUB09.DAT is left holding -9.
        Call Cancel()
    End Sub

    '終了 : SUB09.DAT に -9 を返して終わる
    Private Sub Cancel()
        Dim strMsg As String
        Dim FileNo As Short
        strMsg = gIni.strUserFolder & "\SUB09.DAT"
        ' The old file is deleted first and then rewritten under a lock, using the free file
        ' number that FreeFile picks.
        If My.Computer.FileSystem.FileExists(strMsg) Then My.Computer.FileSystem.DeleteFile(strMsg)
        FileNo = FreeFile()
        FileOpen(FileNo, strMsg, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite, 256)
        PrintLine(FileNo, "-9")
        FileClose(FileNo)
        ' End follows Close and stops the whole process, so no code after a Cancel call runs.
        Me.Close()
        End
    End Sub

    'ノッチ選択 : 押されたボタンのノッチ (1～) を選ぶ
    Public Sub cmdNoti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoti_0.Click, _
            cmdNoti_1.Click, cmdNoti_2.Click, cmdNoti_3.Click, cmdNoti_4.Click, cmdNoti_5.Click, cmdNoti_6.Click, cmdNoti_7.Click
        If sender Is Nothing Then Exit Sub
        ' The notch is the number after the cmdNoti_ prefix plus one, so cmdNoti_3 gives notch 4.
        ' Only buttons 0 to 7 are wired to this handler.
        SelectNoti = CShort(Mid(sender.Name, Len("cmdNoti_") + 1)) + 1
    End Sub

    'RA系統詳細 : 排気側に切り替え、系統のダクトシートを組む
    Public Sub cmdRA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRA.Click
        SelectRASA = 0
        cmdRA.BackColor = System.Drawing.Color.Gold
        cmdSA.BackColor = System.Windows.Forms.Control.DefaultBackColor
        ' The selected flexSystem2 row supplies the BuzaiID column, made safe through CIntSafty,
        ' and the value in column 1. The gold button shows which side is active.
        Call SetDuctSheet(CIntSafty(flexSystem2.Item(flexSystem2.Row, HontaiIndex.BuzaiID)), flexSystem2.Item(flexSystem2.Row, 1))
    End Sub

    'SA系統詳細 : 給気側に切り替え、系統のダクトシートを組む
    Public Sub cmdSA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSA.Click
        SelectRASA = 1
        cmdSA.BackColor = System.Drawing.Color.Gold
        cmdRA.BackColor = System.Windows.Forms.Control.DefaultBackColor
        ' This matches cmdRA_Click for the supply side, and only SelectRASA and the button colours
        ' differ.
        Call SetDuctSheet(CIntSafty(flexSystem2.Item(flexSystem2.Row, HontaiIndex.BuzaiID)), flexSystem2.Item(flexSystem2.Row, 1))
    End Sub
End Class
