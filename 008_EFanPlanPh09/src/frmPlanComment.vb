' Edits a list of plan-drawing comments in a grid that is loaded from and saved to an Access
' database file in the user folder. Load sets up the grid and marks Tag, and the first Activated
' then reads the rows. Add and Revise show frmCommentEdit modally, Delete removes the selected row
' and queues its stored ID in lstDelID, and Up/Down reorder rows. OK writes everything in one
' transaction: queued deletes first, then an update or insert for each grid row, with its position
' saved as RecNo.
Imports System.Data.SqlClient
Imports System.Data.OleDb

Public Class frmPlanComment

    ''' <summary>
    ''' Sets up one fixed header row and one data row. The ID column gets width 0, so it is hidden
    ''' but still holds the key that Delete and Save read. Widths are multiples of lblDummy.Width,
    ''' so for example the comment column is 45 label widths wide.
    ''' </summary>
    Private Sub InitiailizeControls()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor  'カーソル砂時計

        Me.KeyPreview = True

        With flexComment
            .Rows.Count = 2
            .Cols.Count = 3
            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, PlanCommentIndex.Comment, "プ　ラ　ン　図　追　記　用　コ　メ　ン　ト")
            .SetData(0, PlanCommentIndex.Bikou, "備　　考")
            .SetData(0, PlanCommentIndex.ID, "ID")
            .Rows(0).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(PlanCommentIndex.Comment).WidthDisplay = (lblDummy.Width * 45)
            .Cols(PlanCommentIndex.Bikou).WidthDisplay = (lblDummy.Width * 15)
            .Cols(PlanCommentIndex.ID).WidthDisplay = 0
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .Cols(PlanCommentIndex.Comment).DataType = GetType(System.String)
            .Cols(PlanCommentIndex.Bikou).DataType = GetType(System.String)
        End With

        Me.Cursor = System.Windows.Forms.Cursors.Default  'カーソル矢印
    End Sub

    Private Sub frmPlanComment_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Tag is a one-shot flag set in Load, so the read runs only on the first activation. Later
        ' activations, such as returning from the frmCommentEdit dialog, do not reload the grid,
        ' because a reload would reset it and lose unsaved edits.
        If Tag = "Prease Initialize" Then
            Call ReadPlanComment()
            Tag = ""
            flexComment.Focus()
        End If
    End Sub

    Private Sub frmPlanComment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitiailizeControls()
        Tag = "Prease Initialize"
    End Sub

    Private Sub Cancel_Button_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub OK_Button_Click1(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Both branches save, so a grid with only the header row still runs the queued deletes.
        If flexComment.Rows.Count = 1 Then
            Call SavePlanComment()
        Else
            Call SavePlanComment()
        End If
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub
    ''' <summary>
    ''' One handler serves both buttons and tells them apart by the late-bound sender name. Add
    ''' appends a blank row and selects it before the dialog opens. Revise needs at least one data
    ''' row, because a count of 1 is only the header.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click, cmdRev.Click
        Dim ilPos As Short = flexComment.Row
        Dim strMsg As String = ""

        If sender.name = "cmdAdd" Then
            flexComment.Rows.Count += 1
            flexComment.Row = flexComment.Rows.Count - 1
        Else
            If flexComment.Rows.Count = 1 Then
                strMsg = "プラン図用コメントは" & " まだ登録されていません。"
                MsgBox(strMsg, MsgBoxStyle.Information, "修正")
                flexComment.Focus()
                Exit Sub
            End If
        End If

        If frmCommentEdit.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            ' 取り消し
            If sender.name = "cmdAdd" Then
                ' If the add is cancelled, the blank row is removed and the selection returns to
                ' the row saved in ilPos.
                flexComment.Rows.Count -= 1
                flexComment.Row = ilPos
            End If
        End If

        ' Clearing the default instance makes the next use create a fresh form.
        frmCommentEdit = Nothing
        flexComment.Focus()
    End Sub

    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click

        Dim lngID As Integer
        Dim strMsg As String

        If flexComment.Rows.Count = 1 Then
            strMsg = "プラン図用コメントは" & " まだ登録されていません。"
            MsgBox(strMsg, MsgBoxStyle.Information, "削除")
            flexComment.Focus()
            Exit Sub
        End If

        If MsgBox("選択行のコメントデータを削除します。" & vbCrLf & "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "削除") = vbNo Then
            Exit Sub
        End If

        ' Only positive IDs are queued for the DELETE pass in SavePlanComment. Other rows are only
        ' removed from the grid.
        lngID = basCommon.CLngSafty(flexComment(flexComment.Row, PlanCommentIndex.ID))
        If lngID > 0 Then
            lstDelID.Items.Add(flexComment(flexComment.Row, PlanCommentIndex.ID))
        End If

        flexComment.RemoveItem(flexComment.Row)
        flexComment.Focus()
    End Sub

    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        If flexComment.Rows.Count = 1 Then
            Exit Sub
        Else
            ' Moving down is a no-op on the last row. Row indices count from 1 for data, because
            ' row 0 is the header.
            If flexComment.Row = flexComment.Rows.Count - 1 Then
                Exit Sub
            End If
            flexComment.Rows.Move(flexComment.Row, flexComment.Row + 1)
        End If
        flexComment.Focus()
    End Sub

    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        If flexComment.Rows.Count = 1 Then
            Exit Sub
        Else
            ' Row 1 is the first data row, so it cannot move up.
            If flexComment.Row = 1 Then
                Exit Sub
            End If
            flexComment.Rows.Move(flexComment.Row, flexComment.Row - 1)
        End If
        flexComment.Focus()
    End Sub

    Private Sub ReadPlanComment()
        Dim strMDBName As String
        Dim cnMDBAccess As New OleDbConnection
        Dim strProviderString As String
        Dim cmdMDBAccess As New OleDbCommand
        Dim rstDAta As OleDb.OleDbDataReader = Nothing

        Dim bytFixedRow As Byte
        Dim bytFixedCol As Byte

        Dim blAdd As Boolean = False
        Dim strTBLName As String
        Dim intRow As Short = 0
        Dim i, j As Short
        Dim intCR As Short = 0
        Dim intRows As Short
        Dim intRowHeight As Short = flexComment.Rows(0).HeightDisplay
        Dim strComment As String = ""

        ' On first use, the user folder is created and the master database is copied into it. All
        ' reads and writes then use the per-user copy.
        If Not My.Computer.FileSystem.DirectoryExists(basFanPlanning.gIni.strUserFolder) Then
            My.Computer.FileSystem.CreateDirectory(basFanPlanning.gIni.strUserFolder)
        End If

        strMDBName = "PlanComment.mdb"
        'ファイルチェック
        If Not My.Computer.FileSystem.FileExists(basFanPlanning.gIni.strUserFolder & "\" & strMDBName) Then
            My.Computer.FileSystem.CopyFile(basFanPlanning.gIni.strMstaFolder & "\" & strMDBName, basFanPlanning.gIni.strUserFolder & "\" & strMDBName, True)
        End If
        strMDBName = basFanPlanning.gIni.strUserFolder & "\" & strMDBName
        'OLEDB オブジェクトの設定
        strProviderString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & basFanPlanning.gIni.strUserFolder & "\" & "PlanComment.mdb"
        Try
        With cnMDBAccess
            .ConnectionString = strProviderString
            .Open()
        End With

        cmdMDBAccess.Connection = cnMDBAccess

        ' Clears the grid back to the header before filling it. Rows arrive in RecNo order, which
        ' matches the grid order saved by SavePlanComment.
        flexComment.Rows.Count = 1
        strTBLName = "tblPlanComment"
        cmdMDBAccess.CommandText = "select * from " & strTBLName & " ORDER BY RecNo"
        rstDAta = cmdMDBAccess.ExecuteReader
        If rstDAta.HasRows = False Then
            ' An empty table leaves only the header row. The Finally block still closes the reader
            ' and the connection.
            GoTo ExitReadPlanComment
        End If
        Do Until rstDAta.Read = False
            '// データのある場合
            flexComment.Rows.Count += 1

            i = flexComment.Rows.Count - 1
            flexComment(i, PlanCommentIndex.Comment) = rstDAta("PlanComment")
            flexComment(i, PlanCommentIndex.Bikou) = rstDAta("Note_0")
            flexComment(i, PlanCommentIndex.ID) = rstDAta("ID")

            strComment = flexComment(i, PlanCommentIndex.Comment)

            ' Counts CRLF pairs to size the row height. For "A", CRLF, "B", CRLF, "C", two pairs
            ' are found, so intRows is 2 and the row is three header-heights tall. Each search
            ' resumes one character after the last hit.
            intCR = strComment.IndexOf(vbCrLf)
            intRows = 0
            If intCR <> -1 Then
                intRows = intRows + 1
                While True
                    intCR = strComment.IndexOf(vbCrLf, intCR + 1)
                    If intCR = -1 Then
                        Exit While
                    End If
                    intRows = intRows + 1
                End While
            End If

            flexComment.Rows(i).HeightDisplay = intRowHeight * (intRows + 1)
        Loop

ExitReadPlanComment:
        '//終了処理
        Finally
            If rstDAta IsNot Nothing Then rstDAta.Close()
            cnMDBAccess.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the same user-folder file as ReadPlanComment, without checking that it exists.
    ''' </summary>
    Private Sub SavePlanComment()
        Dim strDBName As String
        Dim cnMDBAccess As New OleDbConnection
        Dim strProviderString As String
        Dim cmdMDBAccess As New OleDbCommand

        Dim blAdd As Boolean = False
        Dim strTBLName As String
        Dim iID As Short = 0
        Dim i, j As Short
        Dim trnMDB As OleDbTransaction = Nothing

        strDBName = "PlanComment.mdb"
        strDBName = basFanPlanning.gIni.strUserFolder & "\" & strDBName
        'OLEDB オブジェクトの設定
        strProviderString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & basFanPlanning.gIni.strUserFolder & "\" & "PlanComment.mdb"
        Try
        With cnMDBAccess
            .ConnectionString = strProviderString
            .Open()
        End With
        cmdMDBAccess.Connection = cnMDBAccess
        ' Deletes, updates and inserts share one transaction. On any exception everything is
        ' rolled back and rethrown, so the OK handler never sets DialogResult or closes the form.
        trnMDB = cnMDBAccess.BeginTransaction()
        cmdMDBAccess.Transaction = trnMDB
        strTBLName = "tblPlanComment"

        '削除処理をここで実行
        If lstDelID.Items.Count > 0 Then

            ' Deletes run before the row writes, so removed records are gone before the remaining
            ' rows are renumbered.
            For j = 0 To lstDelID.Items.Count - 1
                iID = lstDelID.Items(j)
                cmdMDBAccess.CommandText = "DELETE FROM " & strTBLName & " WHERE ID=" & iID
                cmdMDBAccess.ExecuteNonQuery()
            Next
        End If

        ' RecNo is set to the grid index, which makes the Up/Down order persist: the first data
        ' row is saved as RecNo 1.
        For i = 1 To flexComment.Rows.Count - 1
            iID = basCommon.CIntSafty(flexComment(i, PlanCommentIndex.ID))
            If iID > 0 Then
                'Update
                cmdMDBAccess.CommandText = "UPDATE " & strTBLName & " SET PlanComment=?" & " , Note_0=?" & " , RecNo=" & i & " WHERE ID=" & iID
                ' OleDb binds "?" placeholders by position, so the order in which parameters are
                ' added must match the SQL. Prefixing "" turns an empty cell into an empty string.
                cmdMDBAccess.Parameters.Clear()
                cmdMDBAccess.Parameters.AddWithValue("@PlanComment", "" & flexComment(i, PlanCommentIndex.Comment))
                cmdMDBAccess.Parameters.AddWithValue("@Note_0", "" & flexComment(i, PlanCommentIndex.Bikou))
                cmdMDBAccess.ExecuteNonQuery()
            Else
                'Insert
                cmdMDBAccess.CommandText = "INSERT INTO " & strTBLName & " (PlanComment,Note_0,RecNo) values(?" & ", ?" & "," & i & ")"
                cmdMDBAccess.Parameters.Clear()
                cmdMDBAccess.Parameters.AddWithValue("@PlanComment", "" & flexComment(i, PlanCommentIndex.Comment))
                cmdMDBAccess.Parameters.AddWithValue("@Note_0", "" & flexComment(i, PlanCommentIndex.Bikou))
                cmdMDBAccess.ExecuteNonQuery()
            End If
        Next
        cmdMDBAccess.Parameters.Clear()
        trnMDB.Commit()
        Catch
            If trnMDB IsNot Nothing Then trnMDB.Rollback()
            Throw
        Finally
            cnMDBAccess.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Grid column positions. With Cols.Fixed set to 0, Comment is the first visible column and ID
    ''' is the hidden third column.
    ''' </summary>
    Public Enum PlanCommentIndex As Integer
        Comment
        Bikou
        ID
    End Enum

End Class
