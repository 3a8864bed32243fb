' Runs as a one-shot batch on the first activation of the form. Load maps the MESC mode string
' onto the eco-mode and customer settings and tags the form "Initialize". Activated sees that tag,
' clears it, and hides the form. It then reads the three SUB11.DAT values into the fields below,
' resets six work grids and fills them through the Read routines. Finally it hands the mode to
' ExcelDuct. A failed read and the normal end both finish through Cancel.
Option Strict Off
Option Explicit On

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    Private mstrKanriNo As String   '管理No (SUB11.DAT 1行目)
    Private mintMode As Short       '処理区分 (2行目) 0:Excel 1:プレビュー 2:印刷
    Private mintPlanNo As Short     '計画No (3行目)

    '/////////////////////////////////////////////////////////////////////////
    '//   フォームロード
    '/////////////////////////////////////////////////////////////////////////
    Private Sub frmMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        '画面処理と、MESCが異なる部分をモード設定において吸収する。
        If gMesc.MescMode <> "" Then
            ' Modes "119" and "3" set the same pair, eco mode 1 and customer 0, while "2" differs
            ' only in giving customer 1. Any other non-empty mode leaves gIni as it was.
            If gMesc.MescMode = "119" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
            ElseIf gMesc.MescMode = "2" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 1
            ElseIf gMesc.MescMode = "3" Then
                gIni.intEcoMode = 1
                gIni.intCustomer = 0
            End If
        End If
        Me.Tag = "Initialize"
    End Sub

    '/////////////////////////////////////////////////////////////////////////
    '//   フォームアクティベート : SUB11.DAT を読み、空調機ダクト一覧表を出力して終了
    '/////////////////////////////////////////////////////////////////////////
    Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the form gains focus, so clearing the tag at once limits the
        ' batch to the first activation.
        If Me.Tag <> "Initialize" Then Exit Sub
        Me.Tag = ""
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Zero size and zero opacity keep the form out of sight, even in the modes where Show is
        ' called later.
        Me.Height = 0
        Me.Width = 0
        Opacity = 0

        If ReadSubDat("SUB11.DAT", mstrKanriNo, mintMode, mintPlanNo) = False Then
            Call Cancel()
            Exit Sub
        End If

        ' ***** 計算数値初期化・部材読込 *****
        Call SetMathMethod()
        ' Each grid is cut back to one fixed header row with no fixed column before its reader
        ' fills it.
        flexSystem2.Rows.Count = 1 : flexSystem2.Cols.Count = 33 : flexSystem2.Rows.Fixed = 1 : flexSystem2.Cols.Fixed = 0
        flexBuzai.Rows.Count = 1 : flexBuzai.Cols.Count = 34 : flexBuzai.Rows.Fixed = 1 : flexBuzai.Cols.Fixed = 0
        flexPoint.Rows.Count = 1 : flexPoint.Cols.Count = 13 : flexPoint.Rows.Fixed = 1 : flexPoint.Cols.Fixed = 0
        flexConn.Rows.Count = 1 : flexConn.Cols.Count = 10 : flexConn.Rows.Fixed = 1 : flexConn.Cols.Fixed = 0
        flexS15.Rows.Count = 1 : flexS15.Cols.Count = 7 : flexS15.Rows.Fixed = 1 : flexS15.Cols.Fixed = 0
        flexDuctConnect.Rows.Count = 1 : flexDuctConnect.Cols.Count = 18 : flexDuctConnect.Rows.Fixed = 1 : flexDuctConnect.Cols.Fixed = 0
        If ReadHontaiData(flexSystem2) = False Then Call Cancel() : Exit Sub
        If ReadBuzaiData(flexBuzai) = False Then Call Cancel() : Exit Sub
        ' The body grid is sorted after both the body and part reads, and before the point data is
        ' read.
        Call Hontai_Sort(flexSystem2)
        If ReadPointData(flexPoint) = False Then Call Cancel() : Exit Sub
        If ReadConnData(flexConn) = False Then Call Cancel() : Exit Sub
        ChkChamber_SubNo(flexBuzai, flexPoint)

        ' ***** 給排気機器のダクト接続情報 → Excel *****
        Call chkAirSetuzoku()
        Call GetExcelVer()
        ' The form is shown only for modes 1 and 3. In any other mode ExcelDuct runs with the form
        ' never shown.
        If mintMode = 1 Or mintMode = 3 Then Me.Show()
        Call ExcelDuct(mintMode)
        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' Cancel also ends a successful run, the same as on each failure path above.
        Call Cancel()
    End Sub
End Class
