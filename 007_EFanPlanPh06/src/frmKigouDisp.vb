' Edits the symbol display flags held in KigouDisp. Load copies each flag into a check box, where
' 1 means checked. OK writes each box back as 1 or 0. chkSW holds the main switch and chkKind
' holds the five kinds in strKind order. Cancel leaves KigouDisp unchanged because only OK writes
' to it.
Option Strict Off
Option Explicit On
''' <summary>
''' 表示設定（呼び出し側が使うメンバーだけの最も簡単なフォーム）。図面上のｼﾝﾎﾞﾙ記号の表示（KigouDisp.SW）と、種類ごとの
''' 表示（KigouDisp.Fan/Filterunit/Grille/Hood、分岐は SetKigouDispDATA と同じく六種まとめて）を IsKigouDraw が読む
''' KigouDisp に OK で書く。再表示は呼び出し側（cmdKigou_Click）がする。
''' </summary>
Friend Class frmKigouDisp
    Inherits System.Windows.Forms.Form

    Public WithEvents OK_Button As New Button
    Public WithEvents Cancel_Button As New Button
    Public chkSW As New CheckBox
    ''' <summary>
    ''' The upper bound 4 gives five elements, 0 to 4, created in New. Index 4 is the branch box.
    ''' </summary>
    Public chkKind(4) As CheckBox

    Public Sub New()
        MyBase.New()
        Me.Text = "表示設定"
        OK_Button.Text = "OK" : OK_Button.SetBounds(100, 200, 75, 23)
        Cancel_Button.Text = "ｷｬﾝｾﾙ" : Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel : Cancel_Button.SetBounds(190, 200, 75, 23)
        Me.AcceptButton = OK_Button : Me.CancelButton = Cancel_Button
        Me.Controls.AddRange(New Control() {OK_Button, Cancel_Button})
        Dim strKind() As String = {"換気扇", "フィルターユニット", "グリル", "フード", "分岐"}
        Dim i As Short
        chkSW.Text = "ｼﾝﾎﾞﾙ記号を表示する" : chkSW.SetBounds(20, 15, 240, 20) : Me.Controls.Add(chkSW)
        For i = 0 To 4
            chkKind(i) = New CheckBox
            ' Each box sits 28 pixels below the previous one: index 0 is at y 45 and index 4 at y
            ' 157.
            chkKind(i).Text = strKind(i) : chkKind(i).SetBounds(40, 45 + i * 28, 200, 20) : Me.Controls.Add(chkKind(i))
        Next i
        Me.ClientSize = New System.Drawing.Size(285, 235)
    End Sub

    Private Sub frmKigouDisp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkSW.Checked = (KigouDisp.SW = 1)
        chkKind(0).Checked = (KigouDisp.Fan = 1)
        chkKind(1).Checked = (KigouDisp.Filterunit = 1)
        chkKind(2).Checked = (KigouDisp.Grille = 1)
        chkKind(3).Checked = (KigouDisp.Hood = 1)
        ' Only Branch_C is read for the branch box, so the other branch flags do not affect its
        ' initial state.
        chkKind(4).Checked = (KigouDisp.Branch_C = 1)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        KigouDisp.SW = IIf(chkSW.Checked, 1, 0)
        KigouDisp.Fan = IIf(chkKind(0).Checked, 1, 0)
        KigouDisp.Filterunit = IIf(chkKind(1).Checked, 1, 0)
        KigouDisp.Grille = IIf(chkKind(2).Checked, 1, 0)
        KigouDisp.Hood = IIf(chkKind(3).Checked, 1, 0)
        KigouDisp.Branch_C = IIf(chkKind(4).Checked, 1, 0)
        ' Copying Branch_C into the other five branch flags makes all six equal after OK, even if
        ' they differed before.
        KigouDisp.Branch_Y = KigouDisp.Branch_C
        KigouDisp.Branch_T = KigouDisp.Branch_C
        KigouDisp.Branch_K = KigouDisp.Branch_C
        KigouDisp.Branch_M = KigouDisp.Branch_C
        KigouDisp.Branch_sT = KigouDisp.Branch_C
        ' OK_Button has no DialogResult of its own, so this line closes the dialog after all flags
        ' are written.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

End Class
