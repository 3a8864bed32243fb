' A dialog that ticks the saved sort keys on load and rebuilds the key string from the ticked
' entries on OK, then saves it. Cancel or Esc closes it without saving.
Option Strict Off
Option Explicit On
''' <summary>
''' 並び順設定：凡例の機器リストを並べるキー（SLevel_1～7）を順に選ぶ。OK で mstrKoumokuID（カンマ区切り）を返し、
''' tblSortLevel に保存する（basLayout.UpdateSortData）。
''' </summary>
Friend Class frmSortSet
    Inherits System.Windows.Forms.Form

    Public mstrKoumokuID As String = ""

    Friend WithEvents lstKoumoku As New System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdOK As New System.Windows.Forms.Button
    Friend WithEvents cmdCansel As New System.Windows.Forms.Button

    ''' <summary>
    ''' Entry i stands for token SLevel_(i+1), so these seven names must stay in step with the 0 To
    ''' 6 loops below.
    ''' </summary>
    Private ReadOnly mstrName() As String = {"図面ID", "尺度ID", "機器ID", "機器記号", "機器分類", "機器符号", "機器サブID"}

    Public Sub New()
        Me.Text = "並び順設定"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ClientSize = New System.Drawing.Size(260, 230)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        lstKoumoku.SetBounds(8, 8, 244, 170)
        lstKoumoku.CheckOnClick = True
        cmdOK.SetBounds(40, 190, 100, 30) : cmdOK.Text = "OK"
        cmdCansel.SetBounds(150, 190, 100, 30) : cmdCansel.Text = "キャンセル"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lstKoumoku, cmdOK, cmdCansel})
        Me.CancelButton = cmdCansel
    End Sub

    '今の並び順（tblSortLevel）の項目にチェックを付ける
    Private Sub frmSortSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strNow As String = ""
        Dim i As Short

        Call ReadSortData(strNow)
        For i = 0 To 6
            ' Adding commas at both ends makes the test match whole tokens. For example,
            ' "SLevel_1,SLevel_3" becomes ",SLevel_1,SLevel_3,", so entries 0 and 2 start ticked.
            lstKoumoku.Items.Add(mstrName(i), ("," & strNow & ",").Contains(",SLevel_" & (i + 1) & ","))
        Next
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim i As Short

        mstrKoumokuID = ""
        ' Tokens follow list position, not tick order. Ticking entries 2 and 0 still gives
        ' "SLevel_1,SLevel_3".
        For i = 0 To 6
            If lstKoumoku.GetItemChecked(i) Then
                If mstrKoumokuID <> "" Then mstrKoumokuID &= ","
                mstrKoumokuID &= "SLevel_" & (i + 1)
            End If
        Next
        ' With nothing ticked, nothing is saved and the dialog stays open.
        If mstrKoumokuID = "" Then
            MsgBox("並び順の項目を選択して下さい。", MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        Call UpdateSortData(mstrKoumokuID)
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCansel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCansel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
