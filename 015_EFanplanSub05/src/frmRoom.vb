' Reads the plan's rooms into a grid each time the form loads. It closes with OK only when a data
' row is current, and the caller then reads that row.
Option Strict Off
Option Explicit On

' 部屋一覧: the plan's rooms (ReadRoomData) for frmKankiSub04/05 cmdRoom; OK returns the selected row.
Friend Class frmRoom
    Inherits System.Windows.Forms.Form

    Friend WithEvents flexRoom As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

    Public Sub New()
        flexRoom = New C1.Win.C1FlexGrid.C1FlexGrid
        OK_Button = New System.Windows.Forms.Button
        Cancel_Button = New System.Windows.Forms.Button
        flexRoom.Cols.Count = 31
        flexRoom.Cols.Fixed = 0
        flexRoom.Rows.Count = 1
        ' Row 0 is the header row, so data rows start at 1.
        flexRoom.Rows.Fixed = 1
        flexRoom.SetBounds(8, 8, 560, 300)
        OK_Button.SetBounds(392, 316, 80, 26)
        OK_Button.Text = "OK"
        Cancel_Button.SetBounds(488, 316, 80, 26)
        Cancel_Button.Text = "ｷｬﾝｾﾙ"
        Me.Controls.Add(flexRoom)
        Me.Controls.Add(OK_Button)
        Me.Controls.Add(Cancel_Button)
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        Me.ClientSize = New System.Drawing.Size(576, 350)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "部屋一覧"
    End Sub

    Private Sub frmRoom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call ReadRoomData(flexRoom, 0)
    End Sub

    ''' <summary>
    ''' OK and a double-click on the grid share this handler. With the header or no row current, the
    ''' dialog stays open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click, flexRoom.DoubleClick
        If flexRoom.Row < 1 Then Exit Sub
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel returns DialogResult.Cancel, which lets the caller tell it apart from a confirmed
        ' choice.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
