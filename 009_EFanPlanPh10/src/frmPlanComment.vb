' Shows the plan-drawing comments from a per-user Access database in a FlexGrid, and lets the user
' add, edit, delete and reorder them before saving. Load sets up the grid and marks the form
' through Tag, and the first Activated then reads tblPlanComment in RecNo order. Deleting a stored
' row only queues its ID in lstDelID. Nothing reaches the database until OK runs SavePlanComment,
' which applies the queued deletes, then updates or inserts each grid row. Cancel closes without
' writing.
Imports C1.Win.C1FlexGrid

Public Class frmPlanComment
    ''' <summary>
    ''' Column indexes for the grid. Row 0 is the fixed header, so data rows start at 1.
    ''' </summary>
    Enum PlanCommentIndex
        Comment = 0
        Bikou = 1
        ID = 2
    End Enum
    ''' <summary>
    ''' Builds a header row plus one blank data row. ReadPlanComment later discards that blank row.
    ''' Widths scale with lblDummy: if its width is 8, Comment gets 360 and Bikou gets 120.
    ''' </summary>
    Private Sub InitiailizeControls()
        Cursor = Cursors.WaitCursor
        With Me
            .KeyPreview = True
        End With

        With flexComment
            .Rows.Count = 2
            .Cols.Count = 3
            .Rows.Fixed = 1
            .Cols.Fixed = 0
            .SetData(0, PlanCommentIndex.Comment, "プ　ラ　ン　図　追　記　用　コ　メ　ン　ト")
            .SetData(0, PlanCommentIndex.Bikou, "備　　考")
            .SetData(0, PlanCommentIndex.ID, "ID")
            .Rows(0).TextAlign = TextAlignEnum.CenterCenter
            .Cols(PlanCommentIndex.Comment).WidthDisplay = lblDummy.Width * 45
            .Cols(PlanCommentIndex.Bikou).WidthDisplay = lblDummy.Width * 15
            ' Width 0 hides the database ID while keeping it in each row for the save and delete
            ' logic.
            .Cols(PlanCommentIndex.ID).WidthDisplay = 0

            .SelectionMode = SelectionModeEnum.Row
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .Cols(PlanCommentIndex.Comment).DataType = GetType(System.String)
            .Cols(PlanCommentIndex.Bikou).DataType = GetType(System.String)
        End With

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Activated also fires when a child dialog such as frmCommentEdit closes. The Tag check limits
    ''' loading to the first activation, because a reload would reset the grid and drop unsaved
    ''' edits.
    ''' </summary>
    Private Sub frmPlanComment_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If Me.Tag = "Prease Initialize" Then
            ReadPlanComment()
            Me.Tag = ""
            flexComment.Focus()
        End If
    End Sub

    Private Sub frmPlanComment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitiailizeControls()
        ' This text must match the comparison in the Activated handler exactly, or the comments
        ' are never read.
        Me.Tag = "Prease Initialize"
    End Sub

    Private Sub Cancel_Button_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Button_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Both branches save. With only the header row left, only the queued deletions reach the
        ' database.
        If flexComment.Rows.Count = 1 Then
            Call SavePlanComment()
        Else
            Call SavePlanComment()
        End If
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by cmdAdd and cmdRev and told apart by the sender's name. Add appends an empty row
    ''' and selects it before the dialog opens. If that dialog is cancelled, the row is removed and
    ''' the selection goes back to ptr. Revise needs at least one data row.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click, cmdRev.Click
        Dim ptr As Short = flexComment.Row
        Dim strMsg As String = ""
        If sender.name = "cmdAdd" Then
            With flexComment
                .Rows.Count = .Rows.Count + 1
                .Row = flexComment.Rows.Count - 1
            End With
        Else
            If flexComment.Rows.Count = 1 Then
                strMsg = "プラン図用コメントは まだ登録されていません。"
                MsgBox(strMsg, MsgBoxStyle.Information, "修正")
                flexComment.Focus()
                Exit Sub
            End If
        End If

        If frmCommentEdit.ShowDialog(Me) = DialogResult.Cancel Then
            If sender.name = "cmdAdd" Then
                With flexComment
                    .Rows.Count = .Rows.Count - 1
                    .Row = ptr
                End With
            End If
        End If
        ' Clearing the default form instance makes the next ShowDialog build a fresh
        ' frmCommentEdit.
        frmCommentEdit = Nothing

        flexComment.Focus()
    End Sub
    ''' <summary>
    ''' Only rows whose ID converts to a positive value came from the database. Their IDs are kept
    ''' in lstDelID for SavePlanComment. Rows added in this session simply leave the grid.
    ''' </summary>
    Private Sub cmdDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDel.Click
        Dim strMsg As String
        If flexComment.Rows.Count = 1 Then
            strMsg = "プラン図用コメントは まだ登録されていません。"
            MsgBox(strMsg, MsgBoxStyle.Information, "削除")
            flexComment.Focus()
            Exit Sub
        Else
            If MsgBox("選択行のコメントデータを削除します。" & vbCrLf & "よろしいですか？", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "削除") = MsgBoxResult.No Then
                Exit Sub
            Else
                Dim DelVal As Integer = CLngSafty(flexComment(flexComment.Row, PlanCommentIndex.ID))
                If DelVal > 0 Then
                    lstDelID.Items.Add(flexComment(flexComment.Row, PlanCommentIndex.ID))
                End If

                flexComment.RemoveItem(flexComment.Row)
                flexComment.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' The last data row cannot move further down. The header row count of 1 means there is nothing
    ''' to move.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        If flexComment.Rows.Count = 1 Then
            '何もしない
        Else
            If flexComment.Row = flexComment.Rows.Count - 1 Then Exit Sub
            flexComment.Rows.Move(flexComment.Row, flexComment.Row + 1)
            flexComment.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Row 1 is the first data row, since row 0 is the fixed header, so it cannot move up.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        If flexComment.Rows.Count = 1 Then
            '何もしない
        Else
            If flexComment.Row = 1 Then Exit Sub
            flexComment.Rows.Move(flexComment.Row, flexComment.Row - 1)
            flexComment.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Creates the user folder if needed and copies the template PlanComment.mdb from the master
    ''' folder the first time. This is why SavePlanComment can assume the file exists. Open sits
    ''' outside Try, so a failed open needs no cleanup.
    ''' </summary>
    Private Sub ReadPlanComment()
        Dim cn As New OleDb.OleDbConnection
        Dim cm As New OleDb.OleDbCommand
        Dim blnCountRead As Boolean
        Dim dr As OleDb.OleDbDataReader = Nothing
        Dim strDBPath As String, strConnection As String

        Dim strTable As String
        Dim ptr As Short, BknPtrCount As Short, RowCount As Short, LineCount As Short, sfthtRw As Short
        Dim strTmp As String
        blnCountRead = False
        BknPtrCount = 0
        LineCount = 0
        RowCount = 0
        ptr = 0

        sfthtRw = flexComment.Rows(0).HeightDisplay
        strTmp = ""
        'アクセス・コネクション開く
        If My.Computer.FileSystem.DirectoryExists(gIni.strUserFolder) = False Then
            My.Computer.FileSystem.CreateDirectory(gIni.strUserFolder)
        End If
        strDBPath = "PlanComment.mdb"
        If My.Computer.FileSystem.FileExists(gIni.strUserFolder & "\" & strDBPath) = False Then
            My.Computer.FileSystem.CopyFile(gIni.strMstaFolder & "\" & strDBPath, gIni.strUserFolder & "\" & strDBPath, True)
        End If
        strDBPath = gIni.strUserFolder & "\" & strDBPath
        strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\PlanComment.mdb"

        With cn
            .ConnectionString = strConnection
            .Open()
        End With

        Try
        cm.Connection = cn

        'フレックスすべてクリア
        With flexComment
            ' Removes every data row, including the blank one left by InitiailizeControls.
            .Rows.Count = 1
        End With
        '抽出した論理データ・セットにする。
        strTable = "tblPlanComment"

        cm.CommandText = "select * from " & strTable & " ORDER BY RecNo"
        dr = cm.ExecuteReader()
        If dr.HasRows = False Then
            '何もしない
        Else
            While dr.Read
                With flexComment
                    .Rows.Count = .Rows.Count + 1
                    RowCount = .Rows.Count - 1
                    flexComment(RowCount, PlanCommentIndex.Comment) = dr("PlanComment")
                    flexComment(RowCount, PlanCommentIndex.Bikou) = dr("Note_0")
                    flexComment(RowCount, PlanCommentIndex.ID) = dr("ID")

                    strTmp = flexComment(RowCount, PlanCommentIndex.Comment)
                    ' Counts CRLF pairs by repeated IndexOf, each search starting after the
                    ' previous hit. For "A" CRLF "B" CRLF "C", two breaks are found, so the row is
                    ' three header heights tall. Text without a break keeps one header height.
                    BknPtrCount = strTmp.IndexOf(vbCrLf)
                    LineCount = 0
                    If BknPtrCount <> -1 Then
                        LineCount = LineCount + 1
                        Do
                            BknPtrCount = strTmp.IndexOf(vbCrLf, BknPtrCount + 1)
                            If BknPtrCount = -1 Then Exit Do
                            LineCount = LineCount + 1
                        Loop
                    End If
                    .Rows(RowCount).HeightDisplay = sfthtRw * (LineCount + 1)


                End With
            End While
        End If
        Finally
            ' Runs even if the query fails, so the reader and connection are always released.
            If dr IsNot Nothing Then dr.Close()
            cn.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Applies queued deletions first and then writes every grid row. Positions count from the
    ''' first data row, so the saved order matches what is on screen.
    ''' </summary>
    Private Sub SavePlanComment()
        Dim cn As New OleDb.OleDbConnection
        Dim cm As New OleDb.OleDbCommand
        Dim blnCountRead As Boolean
        Dim strDBPath As String, strConnection As String
        Dim strTable As String
        Dim ptrPlanComment As Short, ptrID As Short, rtn As Short
        blnCountRead = False
        ptrPlanComment = 0
        ptrID = 0
        rtn = 0
        strDBPath = "PlanComment.mdb"
        strDBPath = gIni.strUserFolder & "\" & strDBPath
        strConnection = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\PlanComment.mdb"
        With cn
            .ConnectionString = strConnection
            .Open()
        End With
        Try
        cm.Connection = cn
        'データ・セットにする。
        strTable = "tblPlanComment"

        If lstDelID.Items.Count > 0 Then
            For ptrID = 0 To lstDelID.Items.Count - 1
                ptrPlanComment = lstDelID.Items.Item(ptrID)
                cm.CommandText = "DELETE FROM " & strTable & " WHERE ID=" & ptrPlanComment
                cm.ExecuteNonQuery()

            Next
        End If

        ' RecNo is the grid row index, so moves made with cmdUp and cmdDown are stored. For
        ' example, a row moved from position 3 to 2 is saved with RecNo 2.
        For rtn = 1 To flexComment.Rows.Count - 1
            ptrPlanComment = CIntSafty(flexComment(rtn, PlanCommentIndex.ID))
            ' The command is reused for every row. OleDb binds the ? placeholders by position, so
            ' parameters must be cleared and then added in placeholder order; their names are
            ' ignored.
            cm.Parameters.Clear()
            If ptrPlanComment > 0 Then
                cm.CommandText = "UPDATE " & strTable & " SET PlanComment=? , Note_0=? , RecNo=? WHERE ID=?"
                ' Appending "" turns an empty cell's Nothing into an empty string before binding.
                cm.Parameters.AddWithValue("PlanComment", flexComment(rtn, PlanCommentIndex.Comment) & "")
                cm.Parameters.AddWithValue("Note_0", flexComment(rtn, PlanCommentIndex.Bikou) & "")
                cm.Parameters.AddWithValue("RecNo", rtn)
                cm.Parameters.AddWithValue("ID", ptrPlanComment)
                cm.ExecuteNonQuery()
            Else

                ' ID is left for the database to assign. The new ID is not written back to the
                ' grid, since the form closes right after saving.
                cm.CommandText = "INSERT INTO " & strTable & " (PlanComment,Note_0,RecNo) values(?, ?, ?)"
                cm.Parameters.AddWithValue("PlanComment", flexComment(rtn, PlanCommentIndex.Comment) & "")
                cm.Parameters.AddWithValue("Note_0", flexComment(rtn, PlanCommentIndex.Bikou) & "")
                cm.Parameters.AddWithValue("RecNo", rtn)
                cm.ExecuteNonQuery()

            End If
        Next

        Finally
            ' The connection closes even on error. The exception still leaves the OK handler, so
            ' DialogResult is not set and the form stays open.
            cn.Close()
        End Try

    End Sub


End Class
