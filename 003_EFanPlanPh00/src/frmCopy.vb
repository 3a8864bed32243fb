''' <summary>
''' Asked when a phase program is closed: copies the work copy of the project (Work\KanriNo) back
''' to the data folder (Data\KanriNo), or leaves it, or keeps the program open (Cancel). Shown by the
''' FormClosing handlers of 003, 004, 007, 009 and 010, which go on unless the answer is Cancel.
''' </summary>
Public Class frmCopy

    Private Sub frmCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblMsg.Text = "作業中の物件ファイル（管理No：" & L_W.KanriNo & "）を保存して終了しますか？"
        ' Nothing to copy without a work folder: the close goes on.
        If Trim(L_W.KanriNo) = "" OrElse _
           My.Computer.FileSystem.DirectoryExists(gIni.strWorkFolder & "\" & L_W.KanriNo) = False Then
            Me.DialogResult = System.Windows.Forms.DialogResult.No
        End If
    End Sub

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Dim strSourceDir As String
        Dim strTargetDir As String

        strSourceDir = gIni.strWorkFolder & "\" & L_W.KanriNo
        strTargetDir = gIni.strDataFolder & "\" & L_W.KanriNo

        '作業中の物件DBを閉じてからコピー
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
        End If

        Try
            My.Computer.FileSystem.CopyDirectory(strSourceDir, strTargetDir, True)
        Catch ex As Exception
            MsgBox("物件ファイルを保存できませんでした。" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Me.Text)
            OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
            Exit Sub
        End Try

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdNoCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoCopy.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.No
    End Sub
End Class
