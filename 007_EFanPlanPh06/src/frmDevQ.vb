' Lets the user set each terminal's share of the selected unit's airflow and saves the shares.
' Load lays out one grid row per terminal from gintDevCnt, gintDevBuzaiID and gsngDev. OK checks
' that the shares add up to about 100%, then replaces the tblDevQ rows for this unit and side and
' marks the unit in the database and in both system grids. Shown can press OK on its own, so the
' save runs without user input.
Option Strict Off
Option Explicit On
''' <summary>
''' 最終風量分配率入力（呼び出し側が使うメンバーだけの最も簡単なフォーム）。選択中の機器（frmMain.flexSystem2 の行）の
''' 端末（gintDevBuzaiID、ダクトシートの列順）ごとに分配率（%）を入力し、OK で tblDevQ（DevR：率）に書いて、機器を
''' 分配率指定（RAQdev/SAQdev = 1）にする。合計が 100% でなければ戻す。mintAutoCalcSw = 1 のときは等分で書いて閉じる。
''' </summary>
Friend Class frmDevQ
    Inherits System.Windows.Forms.Form

    Public mintAutoCalcSw As Short
    Public WithEvents OK_Button As New Button
    Public WithEvents Cancel_Button As New Button
    Public flexDevQ As New C1.Win.C1FlexGrid.C1FlexGrid

    Public Sub New()
        MyBase.New()
        Me.Text = "最終風量分配率入力"
        ' OK has no DialogResult of its own, so a failed total check keeps the form open; only the
        ' assignment at the end of the click handler closes it.
        OK_Button.Text = "OK" : OK_Button.SetBounds(100, 200, 75, 23)
        Cancel_Button.Text = "ｷｬﾝｾﾙ" : Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel : Cancel_Button.SetBounds(190, 200, 75, 23)
        Me.AcceptButton = OK_Button : Me.CancelButton = Cancel_Button
        Me.Controls.AddRange(New Control() {OK_Button, Cancel_Button})
        flexDevQ.SetBounds(10, 10, 330, 180) : Me.Controls.Add(flexDevQ)
        Me.ClientSize = New System.Drawing.Size(350, 235)
    End Sub

    Private Sub frmDevQ_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim intRow As Integer
        With flexDevQ
            .Cols.Count = 3 : .Cols.Fixed = 0
            ' There is one header row plus one row per terminal, so grid row i+1 matches index i
            ' of gintDevBuzaiID and gsngDev, which the INSERT loop relies on.
            .Rows.Count = 1 + gintDevCnt : .Rows.Fixed = 1
            .Item(0, 0) = "部屋" : .Item(0, 1) = "品番" : .Item(0, 2) = "分配率(%)"
            .Cols(0).AllowEditing = False : .Cols(1).AllowEditing = False
            For i = 0 To gintDevCnt - 1
                .Item(i + 1, 0) = frmMain.flexRA.Item(1, i + 3)
                ' An ID that is not found leaves the part-number cell blank.
                intRow = frmMain.flexBuzai.FindRow(CStr(gintDevBuzaiID(i)), 1, BuzaiIndex.BuzaiID, False, True, False)
                If intRow > 0 Then .Item(i + 1, 1) = frmMain.flexBuzai.Item(intRow, BuzaiIndex.Hinban)
                ' A stored fraction shows as a percent, so 0.25 shows as 25.0. Without one, the
                ' share is equal: 3 terminals give 33.3 each.
                .Item(i + 1, 2) = Format(IIf(gsngDev(i) > 0, gsngDev(i) * 100, 100 / gintDevCnt), "0.0")
            Next i
        End With
    End Sub

    Private Sub frmDevQ_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' If the shares do not total about 100, the warning appears and the form stays open for
        ' input.
        If mintAutoCalcSw = 1 Then OK_Button_Click(OK_Button, New System.EventArgs())
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Short
        Dim sngSum As Single = 0
        Dim intCol As Integer
        For i = 1 To flexDevQ.Rows.Count - 1
            sngSum = sngSum + CSngSafty(CStr(flexDevQ.Item(i, 2) & ""))
        Next i
        ' The 0.5 tolerance absorbs rounding of the equal shares: 3 × 33.3 = 99.9 passes, and so
        ' does 7 × 14.3 = 100.1.
        If System.Math.Abs(sngSum - 100) > 0.5 Then
            MsgBox("分配率の合計が100%になるように入力して下さい。（合計：" & sngSum & "%）", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        ' Deleting first makes the save a full replacement of this unit's rows for the current
        ' RA/SA side.
        gcmd.Parameters.Clear()
        gcmd.CommandText = "DELETE from tblDevQ WHERE HontaiID=? AND RASA=?"
        gcmd.Parameters.AddWithValue("@HontaiID", CIntSafty(CStr(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.HontID) & "")))
        gcmd.Parameters.AddWithValue("@RASA", SelectRASA)
        gcmd.ExecuteNonQuery()
        gcmd.CommandText = "INSERT INTO tblDevQ (HontaiID,RASA,BuzaiID,DevR,DevRTY) values(?,?,?,?,0)"
        For i = 0 To gintDevCnt - 1
            gcmd.Parameters.Clear()
            gcmd.Parameters.AddWithValue("@HontaiID", CIntSafty(CStr(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.HontID) & "")))
            gcmd.Parameters.AddWithValue("@RASA", SelectRASA)
            gcmd.Parameters.AddWithValue("@BuzaiID", gintDevBuzaiID(i))
            ' Percent goes back to a fraction, so 25.0 is stored as 0.25.
            gcmd.Parameters.AddWithValue("@DevR", CSngSafty(CStr(flexDevQ.Item(i + 1, 2) & "")) / 100)
            gcmd.ExecuteNonQuery()
        Next i
        gcmd.Parameters.Clear()
        ' The unit's mark goes with its rows, as the detail's next start takes the rows only for a marked unit.
        gcmd.CommandText = "UPDATE tblHinbanD SET " & IIf(SelectRASA = 0, "RAQdev", "SAQdev") & "=1 WHERE HontID=?"
        gcmd.Parameters.AddWithValue("@HontID", CIntSafty(CStr(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.HontID) & "")))
        gcmd.ExecuteNonQuery()
        gcmd.Parameters.Clear()
        ' The same row index is written in flexSystem2 and flexSystem.
        intCol = IIf(SelectRASA = 0, HontaiIndex.RAQdev, HontaiIndex.SAQdev)
        frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, intCol) = 1
        frmMain.flexSystem.Item(frmMain.flexSystem2.Row, intCol) = 1
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
