' Lets the user pick a stored comment from a list and paste it onto the current drawing as a text
' shape. On load, ReadComment fills the list from the user's PlanComment.mdb, first copying it
' from the master folder when the user copy is missing. The edit button opens frmPlanComment
' modally and then rereads the list. The paste button, Enter or a double-click on the list builds
' one Zukei, records an undo point, adds the shape to mcolZukeis and closes the form with OK.
Option Strict Off
Option Explicit On
''' <summary>
''' コメント追加（一覧選択）：PlanComment.mdb のコメント一覧から選んだコメントを、文字図形として図面に貼り付ける。
''' 「一覧編集」で frmPlanComment を開く。
''' </summary>
Friend Class frmComment
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstComment As New System.Windows.Forms.ListBox
    Friend WithEvents cmdOK As New System.Windows.Forms.Button
    Friend WithEvents cmdEdit As New System.Windows.Forms.Button
    Friend WithEvents cmdCansel As New System.Windows.Forms.Button

    Public Sub New()
        Me.Text = "コメント追加（一覧選択）"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.ClientSize = New System.Drawing.Size(520, 330)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        lstComment.SetBounds(8, 8, 504, 276)
        cmdEdit.SetBounds(8, 292, 120, 30) : cmdEdit.Text = "一覧編集"
        cmdOK.SetBounds(280, 292, 112, 30) : cmdOK.Text = "貼付け"
        cmdCansel.SetBounds(400, 292, 112, 30) : cmdCansel.Text = "キャンセル"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lstComment, cmdEdit, cmdOK, cmdCansel})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCansel
    End Sub

    Private Sub frmComment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ReadComment()
    End Sub

    '一覧を PlanComment.mdb（ユーザーフォルダ、無ければマスタからコピー）から読む
    Private Sub ReadComment()
        Dim cn As New OleDbConnection
        Dim cmd As New OleDbCommand
        Dim rd As OleDbDataReader

        If Not My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\PlanComment.mdb") Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\PlanComment.mdb", gIni.strUserFolder & "\PlanComment.mdb", True)
        End If
        cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\PlanComment.mdb"
        cn.Open()
        cmd.Connection = cn
        cmd.CommandText = "select PlanComment from tblPlanComment ORDER BY RecNo"
        rd = cmd.ExecuteReader
        lstComment.Items.Clear()
        Do While rd.Read
            lstComment.Items.Add(rd("PlanComment").ToString)
        Loop
        rd.Close()
        cn.Close()
        ' Preselecting the first row lets Enter paste at once. An empty table leaves no selection,
        ' so paste shows the prompt instead of adding a shape.
        If lstComment.Items.Count > 0 Then lstComment.SelectedIndex = 0
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        frmPlanComment.ShowDialog(Me)
        ' Disposing the default instance makes the next open build a fresh form rather than reuse
        ' the closed one.
        frmPlanComment.Dispose()
        ' The list is reread after the editor closes, so any change written to PlanComment.mdb
        ' appears without reopening this form.
        Call ReadComment()
    End Sub

    '選んだコメントを図面中央上に文字図形（種類26、3mm、黒）として置く
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click, lstComment.DoubleClick
        Dim zuk As Zukei
        Dim pic As AxTalsaZa.AxLEAD
        Dim strString As String
        Dim lngFontHeight As Integer = 3

        If lstComment.SelectedIndex < 0 Then
            MsgBox("コメントを選択して下さい。", MsgBoxStyle.Information, Me.Text)
            Exit Sub
        End If
        strString = lstComment.SelectedItem.ToString
        '文字図形の文字列は frmTextPaste と同じく改行で終える（GetTextWidth/GetTextHeight は改行で行を数える）
        If Microsoft.VisualBasic.Right(strString, 2) <> vbCrLf Then strString = strString & vbCrLf
        ' leadMain is indexed from 0 by the selected tab, so the shape goes onto the drawing
        ' currently shown.
        pic = frmMain.leadMain(frmMain.TabControl.SelectedIndex)

        ' The undo point is taken before the shape is added, so undo returns to the drawing
        ' without it.
        Call UndoFileSet()
        zuk = New Zukei
        zuk.intType = 26
        ' The position comes from the control size. A 600 by 400 control gives 500 across and 100
        ' down, before c2bX and c2bY convert them.
        zuk.lngValue1 = c2bX(pic.Width / 6 * 5)
        zuk.lngValue2 = c2bY(pic.Height / 4)
        ' Width and height are computed from the same font height that is stored in lngValue7, so
        ' the box is sized for the text as it will be drawn.
        zuk.lngValue5 = GetTextWidth(strString, lngFontHeight)
        zuk.lngValue6 = GetTextHeight(strString, lngFontHeight)
        zuk.lngValue7 = lngFontHeight
        zuk.strColorCodeName = "Black"
        zuk.lngValue8 = 0
        zuk.sngValue9 = 1
        zuk.strStrings = strString
        ' The new shape starts out selected.
        zuk.blnSelect = True
        Call mcolZukeis.Add(zuk)

        ' Returning OK lets the caller tell a paste from a cancel.
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCansel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCansel.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
