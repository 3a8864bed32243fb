Option Strict Off
Option Explicit On
''' <summary>
''' 部材選択（呼び出し側が使うメンバーだけの最も簡単なフォーム）: the required part chosen (mode 2); mode 1 (設置場所変更) names no places
''' </summary>
Friend Class frmSelectBuzaiHitu
    Inherits System.Windows.Forms.Form

    Public mintMultiSw As Short
    Public lstSyuCode2 As New ListBox
    Public lstTokuHitu2 As New ListBox
    Public WithEvents OK_Button As New Button
    Public WithEvents Cancel_Button As New Button

    Public Sub New()
        MyBase.New()
        Me.Text = "部材選択"
        OK_Button.Text = "OK" : OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK : OK_Button.SetBounds(100, 200, 75, 23)
        Cancel_Button.Text = "ｷｬﾝｾﾙ" : Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel : Cancel_Button.SetBounds(190, 200, 75, 23)
        Me.AcceptButton = OK_Button : Me.CancelButton = Cancel_Button
        lstTokuHitu2.SetBounds(12, 12, 250, 150)
        Me.Controls.AddRange(New Control() {lstTokuHitu2, OK_Button, Cancel_Button})
    End Sub

    ' 必須部材 (mintMultiSw 2): the required parts to choose from (frmMain.flexBuzai_Hitu2 rows of Bu_Flg 1 with a 4-byte
    ' choice code), their codes in step in lstSyuCode2; the one ticked (else the first) is chosen.
    Private Sub frmSelectBuzaiHitu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        If mintMultiSw <> 2 Then Exit Sub
        With frmMain.flexBuzai_Hitu2
            For i = 1 To .Rows.Count - 1
                If CIntSafty(.Item(i, flexBuzai_Index.Bu_Flg)) = 1 And AnsiLenB(CStr(.Item(i, flexBuzai_Index.SyuCode2) & "")) = 4 Then
                    lstTokuHitu2.Items.Add(CStr(.Item(i, flexBuzai_Index.Bu_Hinban) & ""))
                    lstSyuCode2.Items.Add(.Item(i, flexBuzai_Index.SyuCode2))
                    If CBool(.Item(i, flexBuzai_Index.SelectSw)) Then lstTokuHitu2.SelectedIndex = lstTokuHitu2.Items.Count - 1
                End If
            Next i
        End With
        If lstTokuHitu2.SelectedIndex < 0 And lstTokuHitu2.Items.Count > 0 Then lstTokuHitu2.SelectedIndex = 0
    End Sub

End Class
