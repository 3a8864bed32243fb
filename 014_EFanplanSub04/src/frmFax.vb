''' <summary>
''' Keeps a list of fax recipients and six remark lines in the project database, then fills an Excel
''' cover sheet for each checked recipient and previews or prints it. frmFax_Load sets a Tag that
''' frmFax_Activated uses up on the first activation, where it fills the control arrays, opens the
''' project database and loads tblNots03 into lsvAite. The recipient panel fraAite is opened by
''' cmdAite_Click and applied to the list by cmdAdd_Click, and the remark panel fraBikou is opened
''' by cmdEdit_Click and saved to tblNots04 by cmdAddB_Click. The list itself goes back to tblNots03
''' only in cmdCancel_Click. cmdPrint_Click copies the template into the work folder and calls
''' Fax_Print to fill one sheet per checked row, then deletes sheets whose names start with B,
''' prints or previews the rest, and removes the copy.
''' </summary>
Friend Class frmFax
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Panel mode set by cmdAite_Click: 0 adds a new list row, 1 edits the focused row and 2 is the
    ''' delete button. cmdAdd_Click treats any value other than 0 as an edit.
    ''' </summary>
    Dim mintMode As Short
    ''' <summary>
    ''' Set from L_W.KanriNo in frmFax_Activated. It names the project's subfolder under the work
    ''' folder and prefixes the Excel work file name.
    ''' </summary>
    Dim mstrKanriNo As String

    ''' <summary>
    ''' Filled once in frmFax_Activated so the handlers can reach the text boxes by number. Only
    ''' elements 0 to 2 are assigned, and element 3 stays Nothing.
    ''' </summary>
    Dim txtAite(3) As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Elements 0 to 5 hold the six remark boxes, and element n matches tblNots04 RecNo n+1.
    ''' </summary>
    Dim txtBikou(6) As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Elements 0 to 2 hold the alignment options. The checked position is stored as
    ''' tblNots04.Align and picks the template sheet in Fax_Print.
    ''' </summary>
    Dim OptAlign(3) As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Button 0 applies the recipient panel to the list and button 1 only closes the panel. Neither
    ''' writes to the database, which happens in cmdCancel_Click.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd_0.Click, cmdAdd_1.Click
        Dim Index As Short
        Dim Item As System.Windows.Forms.ListViewItem
        Dim lngFocusItem As Short
        ' The shared handler tells which button was pressed from the control name. Any other name
        ' leaves Index at 0.
        Select Case Sender.Name
            Case "cmdAdd_0"
                Index = 0
            Case "cmdAdd_1"
                Index = 1
        End Select

        Select Case Index
            Case 0
                ' Input is rejected only when all three boxes are blank, so an entry with just a
                ' contact or a FAX number is accepted.
                If Trim(txtAite(0).Text) = "" And Trim(txtAite(1).Text) = "" And Trim(txtAite(2).Text) = "" Then
                    MsgBox("会社名は必ず入力して下さい。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    Exit Sub
                End If

                '入力項目セット
                If mintMode = 0 Then
                    ' Add mode appends an empty, checked row so it is included in the next print.
                    ' Edit mode writes into the focused row, which cmdAite_Click required to be
                    ' selected.
                    Item = lsvAite.Items.Add("")
                    lngFocusItem = lsvAite.Items.Count - 1
                    lsvAite.Items.Item(lsvAite.Items.Count - 1).Checked = True
                Else
                    lngFocusItem = lsvAite.FocusedItem.Index
                End If

                ' A freshly added row has only subitem 0, so columns 1 to 3 are inserted, while an
                ' existing row is overwritten in place. Inserting in the order 1, 2, 3 keeps each
                ' index valid for the next step.
                If lsvAite.Items.Item(lngFocusItem).SubItems.Count > 1 Then
                    lsvAite.Items.Item(lngFocusItem).SubItems.Item(1).Text = txtAite(0).Text
                Else
                    lsvAite.Items.Item(lngFocusItem).SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, txtAite(0).Text))
                End If

                If lsvAite.Items.Item(lngFocusItem).SubItems.Count > 2 Then
                    lsvAite.Items.Item(lngFocusItem).SubItems.Item(2).Text = txtAite(1).Text
                Else
                    lsvAite.Items.Item(lngFocusItem).SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, txtAite(1).Text))
                End If

                If lsvAite.Items.Item(lngFocusItem).SubItems.Count > 3 Then
                    lsvAite.Items.Item(lngFocusItem).SubItems.Item(3).Text = txtAite(2).Text
                Else
                    lsvAite.Items.Item(lngFocusItem).SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, txtAite(2).Text))
                End If
        End Select
        fraAite.Visible = False
    End Sub

    ''' <summary>
    ''' Button 0 saves the six remark lines and the alignment choice to tblNots04 at once. Button 1
    ''' closes the panel without saving.
    ''' </summary>
    Private Sub cmdAddB_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddB_0.Click, cmdAddB_1.Click
        Dim Index As Short
        Dim intCnt, intID, intAlign As Short
        Dim RecCnt As Boolean
        Select Case Sender.Name
            Case "cmdAddB_0"
                Index = 0
            Case "cmdAddB_1"
                Index = 1
        End Select
        Select Case Index
            Case 0
                ' If no option is checked, intAlign keeps its default 0, the first layout.
                For intCnt = 0 To 2
                    If OptAlign(intCnt).Checked = True Then
                        intAlign = intCnt
                        Exit For
                    End If
                Next intCnt

                gcmd.CommandText = "select * from tblNots04"
                gdbRD = gcmd.ExecuteReader
                RecCnt = gdbRD.HasRows
                gdbRD.Close()

                ' When tblNots04 is empty, the six rows RecNo 1 to 6 are created first so the
                ' UPDATEs below find a row to change.
                If RecCnt = False Then
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "INSERT INTO tblNots04 (RecNo) VALUES (1)"
                    intID = gcmd.ExecuteNonQuery
                    gcmd.CommandText = "INSERT INTO tblNots04 (RecNo) VALUES (2)"
                    intID = gcmd.ExecuteNonQuery
                    gcmd.CommandText = "INSERT INTO tblNots04 (RecNo) VALUES (3)"
                    intID = gcmd.ExecuteNonQuery
                    gcmd.CommandText = "INSERT INTO tblNots04 (RecNo) VALUES (4)"
                    intID = gcmd.ExecuteNonQuery
                    gcmd.CommandText = "INSERT INTO tblNots04 (RecNo) VALUES (5)"
                    intID = gcmd.ExecuteNonQuery
                    gcmd.CommandText = "INSERT INTO tblNots04 (RecNo) VALUES (6)"
                    intID = gcmd.ExecuteNonQuery
                End If

                ' Box n updates RecNo n+1, and the same Align is written to every row because
                ' Fax_Print and cmdEdit_Click keep the Align of the last row they read. A blank
                ' box is stored as a single space, which both readers trim and treat as empty.
                For intCnt = 0 To 5
                    gcmd.Parameters.Clear()
                    If Trim(txtBikou(intCnt).Text) <> "" Then
                        gcmd.CommandText = "UPDATE tblNots04 SET Bikou=?, Align=" & intAlign & " WHERE RecNo=" & intCnt + 1
                        gcmd.Parameters.AddWithValue("@Bikou", txtBikou(intCnt).Text)
                    Else
                        gcmd.CommandText = "UPDATE tblNots04 SET Bikou=' ', Align=" & intAlign & " WHERE RecNo=" & intCnt + 1
                    End If
                    gcmd.ExecuteNonQuery()
                    gcmd.Parameters.Clear()
                Next intCnt
        End Select
        fraBikou.Visible = False
    End Sub

    ''' <summary>
    ''' Button 0 opens the panel empty for a new recipient and button 1 loads the focused row for
    ''' editing. Button 2 removes the focused row from the list only.
    ''' </summary>
    Private Sub cmdAite_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAite_0.Click, cmdAite_1.Click, cmdAite_2.Click
        Dim Index As Short
        Dim sTmp As String

        Select Case Sender.Name
            Case "cmdAite_0"
                Index = 0
            Case "cmdAite_1"
                Index = 1
            Case "cmdAite_2"
                Index = 2
        End Select
        ' mintMode is recorded before the selection check, so it changes even when an edit is
        ' refused below.
        mintMode = Index

        Select Case Index
            Case 0 To 1
                If Index = 0 Then
                    fraAite.Text = "送信先追加"
                    txtAite(0).Text = ""
                    txtAite(1).Text = ""
                    txtAite(2).Text = ""
                Else
                    fraAite.Text = "送信先編集"
                    ' Editing copies subitems 1 to 3 of the focused item, so a selection is
                    ' required first.
                    If lsvAite.SelectedItems.Count = 0 Then
                        MsgBox("データが選択されていません。", , "送信先編集")
                        Exit Sub
                    End If
                    txtAite(0).Text = lsvAite.Items.Item(lsvAite.FocusedItem.Index).SubItems.Item(1).Text
                    txtAite(1).Text = lsvAite.Items.Item(lsvAite.FocusedItem.Index).SubItems.Item(2).Text
                    txtAite(2).Text = lsvAite.Items.Item(lsvAite.FocusedItem.Index).SubItems.Item(3).Text
                End If
                fraAite.Visible = True
                txtAite(0).Focus()
            Case 2
                If lsvAite.SelectedItems.Count = 0 Then Exit Sub
                ' Row 0 holds RecNo 1 of tblNots03, which frmFax_Activated seeds from
                ' tblBukken.Sesyu, so it cannot be deleted.
                If lsvAite.FocusedItem.Index = 0 Then
                    sTmp = lsvAite.Items.Item(lsvAite.FocusedItem.Index).SubItems.Item(1).Text
                    MsgBox("「" & sTmp & "」は削除できません。" & vbCrLf & "物件入力の相手先会社名です。", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, "送信先削除")
                    Exit Sub
                End If
                lsvAite.Items.RemoveAt(lsvAite.FocusedItem.Index)
        End Select
    End Sub

    ''' <summary>
    ''' Although it returns Cancel, this handler first rewrites tblNots03 from the list, so
    ''' additions, edits and deletions made on the form are kept when it closes.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Dim RecCnt As Boolean
        Dim i, j As Short
        Dim strKaisyaMei, strTanto, strFAX As String

        ' The table is emptied and rebuilt so that list row i becomes RecNo i+1, closing gaps left
        ' by deleted entries. With the table empty, each existence check finds nothing and a new
        ' row is inserted.
        gcmd.CommandText = "DELETE * FROM tblNots03"
        gcmd.ExecuteNonQuery()

        For i = 0 To lsvAite.Items.Count - 1
            gcmd.CommandText = "select * from tblNots03 WHERE RecNo=" & CLngSafty(CStr(i + 1))
            gdbRD = gcmd.ExecuteReader
            RecCnt = gdbRD.HasRows
            gdbRD.Close()
            If RecCnt = False Then
                gcmd.Parameters.Clear()
                gcmd.CommandText = "INSERT INTO tblNots03 (RecNo) VALUES (" & i + 1 & ")"
                j = gcmd.ExecuteNonQuery
            End If

            ' The UPDATE starts from RecNo alone and appends only non-blank fields, so a blank
            ' field keeps the null left by the INSERT. Example for i=0 with company A, no contact
            ' and FAX F: UPDATE tblNots03 SET RecNo=1 ,Aite=?, Aite_New=? ,Fax=? WHERE RecNo=1.
            ' The ? marks are filled in the order the parameters are added.
            gcmd.CommandText = "UPDATE tblNots03 SET RecNo=" & i + 1
            gcmd.Parameters.Clear()

            strKaisyaMei = Trim(lsvAite.Items.Item(i).SubItems(1).Text)
            strTanto = Trim(lsvAite.Items.Item(i).SubItems(2).Text)
            strFAX = Trim(lsvAite.Items.Item(i).SubItems(3).Text)
            ' The company name goes into both Aite and Aite_New. frmFax_Activated prefers Aite_New
            ' when it reloads the list.
            If strKaisyaMei <> "" Then
                gcmd.CommandText = gcmd.CommandText & " ,Aite=?, Aite_New=?"
                gcmd.Parameters.AddWithValue("@Aite", strKaisyaMei)
                gcmd.Parameters.AddWithValue("@Aite_New", strKaisyaMei)
            End If
            If strTanto <> "" Then
                gcmd.CommandText = gcmd.CommandText & " ,Tan=?"
                gcmd.Parameters.AddWithValue("@Tan", strTanto)
            End If
            If strFAX <> "" Then
                gcmd.CommandText = gcmd.CommandText & " ,Fax=?"
                gcmd.Parameters.AddWithValue("@Fax", strFAX)
            End If

            gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=" & i + 1
            gcmd.ExecuteNonQuery()
            gcmd.Parameters.Clear()
        Next i
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Loads tblNots04 into the remark panel: RecNo 1 to 6 fill boxes 0 to 5, and blank or
    ''' single-space remarks leave the box as it was. The Align of the last row read selects the
    ''' option, and with no rows the first option is chosen.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEdit.Click
        Dim intID As Short
        Dim intAlign As Short

        gcmd.CommandText = "select * from tblNots04 ORDER BY RecNo"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read
                intID = gdbRD("RecNo")
                If Trim(gdbRD("Bikou").ToString) <> "" Then txtBikou(intID - 1).Text = gdbRD("Bikou").ToString
                intAlign = gdbRD("Align")
            Loop
        End If
        gdbRD.Close()

        OptAlign(intAlign).Checked = True
        fraBikou.Visible = True
        txtBikou(0).Focus()
    End Sub

    ''' <summary>
    ''' Button 0 shows a print preview of each sheet and button 1 prints without a preview. The
    ''' Excel work switches between On Error Resume Next and ErrorHandler around the steps that may
    ''' fail.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint_0.Click, cmdPrint_1.Click
        Dim Index As Short
        Dim i, j, k, lngSheetCnt As Short
        Dim strWorkFolderName As String
        Dim strMsg As String
        Dim strT As String
        Dim strBoardFolder As String

        Select Case Sender.Name
            Case "cmdPrint_0"
                Index = 0
            Case "cmdPrint_1"
                Index = 1
        End Select

        On Error GoTo ErrorHandler

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        strBoardFolder = gIni.strMstaFolder
        ' Example: work folder W and mstrKanriNo 123 give W\123\123Work.XLS for both the book name
        ' and the save name.
        strWorkFolderName = gIni.strWorkFolder & "\" & Trim(mstrKanriNo)
        gstrBookName = strWorkFolderName & "\" & Trim(mstrKanriNo) & "Work.XLS"
        gstrBookNameSave = strWorkFolderName & "\" & Trim(mstrKanriNo) & "Work.XLS"

        Dim strOriginalFne As String
        strOriginalFne = "FAX送信表.XLS"
        'ファイルがあることを確認
        If My.Computer.FileSystem.FileExists(strBoardFolder & "\" & strOriginalFne) = False Then
            strMsg = "ファイルが見つかりません。" & vbCrLf & "  フォルダ：" & strBoardFolder & vbCrLf & "  ファイル：" & strOriginalFne
            MsgBox(strMsg, MsgBoxStyle.Exclamation, "Excel変換")
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' A work file left by an earlier run is deleted only after the user agrees. Answering No
        ' leaves the file and stops.
        If My.Computer.FileSystem.FileExists(gstrBookName) Then
            strMsg = "前回作成したファイルが残っています。" & vbCrLf & "  ファイルを上書きします。" & vbCrLf & "よろしいですか？"
            k = MsgBox(strMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "FAX送信表")
            If k = MsgBoxResult.No Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Sub
            End If
            On Error Resume Next
            Call My.Computer.FileSystem.DeleteFile(gstrBookName)
            On Error GoTo 0
        End If

' Retry point: a failed open below moves gstrBookName to a temp folder and jumps back here to copy
' the template again.
L_0001_Retry:
        On Error Resume Next
        Call My.Computer.FileSystem.CopyFile(strBoardFolder & "\" & strOriginalFne, gstrBookName, True)
        If Err.Number Then
            strMsg = "ファイルが作成できません。" & vbCrLf & "  ファイル：" & gstrBookName
            MsgBox(strMsg, MsgBoxStyle.Critical, "FAX送信表")
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If
        On Error GoTo 0
        ' Setting only Archive replaces every other attribute, so a read-only flag copied from the
        ' template is cleared before Excel opens the file.
        System.IO.File.SetAttributes(gstrBookName, System.IO.FileAttributes.Archive)

        On Error Resume Next
        ' A False result from Excel_App_Open ends the handler. On success, xlsApp is used below to
        ' open the copy.
        If Excel_App_Open(Me, "Excel変換") = False Then
            Exit Sub
        End If

        With xlsApp.Workbooks
            xlsBook = .Open(gstrBookName)
        End With
        ' j counts retries. The first failure points the work file at tmp_up2 under
        ' strTmpFolderV3, creating both folders if needed, and retries once. A second failure
        ' reports, closes Excel and stops, and gstrBookNameSave still names the work folder path.
        If Err.Number Then
            Select Case j
                Case 0
                    j = 1
                    strT = gIni.strTmpFolderV3 & "\tmp_up2"
                    On Error Resume Next
                    If My.Computer.FileSystem.DirectoryExists(gIni.strTmpFolderV3) = False Then
                        Call My.Computer.FileSystem.CreateDirectory(gIni.strTmpFolderV3)
                    End If
                    If My.Computer.FileSystem.DirectoryExists(strT) = False Then
                        Call My.Computer.FileSystem.CreateDirectory(strT)
                    End If
                    On Error GoTo 0
                    gstrBookName = strT & "\" & Trim(mstrKanriNo) & "Work.XLS"
                    Err.Number = 0
                    GoTo L_0001_Retry
                Case Else
                    strMsg = "ExcelﾌｧｲﾙがOpenできません。" & vbCrLf & "  （" & gstrBookName & "）" & vbCrLf & "  処理を終了します。"
                    MsgBox(strMsg, MsgBoxStyle.Critical, "FAX送信表")
                    Me.Cursor = System.Windows.Forms.Cursors.Default
                    On Error GoTo 0
                    Call Excel_App_Close()
            End Select
            Exit Sub
        End If
        On Error GoTo 0

        ' gintSheetCnt records the workbook's sheet count before Fax_Print runs.
        gintSheetCnt = xlsBook.WorkSheets.Count

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        ' When Fax_Print returns False, the workbook is closed without printing and Excel is shut.
        If Fax_Print() = False Then
            xlsSheet = Nothing
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
            Me.Cursor = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' With DisplayAlerts off, Excel does not ask for confirmation on each sheet deletion.
        xlsApp.DisplayAlerts = False
        lngSheetCnt = xlsBook.WorkSheets.Count
        ' Sheets whose names start with B are deleted, and i steps back so the sheet that slides
        ' into the freed position is checked next. The upper bound stays at the original count, so
        ' i goes past the remaining sheets and the resulting error ends the loop. Example: with 3
        ' sheets and the first named B, i=1 deletes it, then i=1 checks the former second sheet,
        ' and i=3 fails because only 2 remain.
        For i = 1 To lngSheetCnt
            On Error Resume Next
            xlsSheet = xlsBook.WorkSheets(i)
            If Err.Number Then
                Exit For
            End If
            On Error GoTo ErrorHandler
            xlsSheet.Activate()
            If Strings.Left(xlsSheet.Name, 1) = "B" Then
                xlsSheet.Delete()
                i = i - 1
            End If
        Next
        xlsSheet = Nothing

        '先頭シートをアクティブにする
        On Error Resume Next
        ' The count is read again after the deletions. With no sheets left, nothing is printed.
        lngSheetCnt = xlsBook.WorkSheets.Count
        If lngSheetCnt > 0 Then
            xlsSheet = xlsBook.WorkSheets(1)
            xlsSheet.Activate()
            xlsSheet = Nothing
        End If
        On Error GoTo 0

        If lngSheetCnt > 0 Then
            xlsSheet = xlsBook.WorkSheets(1)
            xlsSheet.Activate()
            xlsBook.Application.Visible = True
            ' Each remaining sheet is sent separately, previewed for button 0 and printed directly
            ' for button 1. Excel is made visible first so the preview can appear.
            If Index = 0 Then
                xlsBook.WorkSheets(1).printout(Preview:=True)
            Else
                xlsBook.WorkSheets(1).printout(Preview:=False)
            End If

            If lngSheetCnt > 1 Then
                For i = 2 To lngSheetCnt
                    If Index = 0 Then
                        xlsBook.WorkSheets(i).printout(Preview:=True)
                    Else
                        xlsBook.WorkSheets(i).printout(Preview:=False)
                    End If
                Next i

            End If
            xlsSheet = Nothing
        End If

        xlsBook.Close()
        xlsBook = Nothing
        Call Excel_App_Close()
        Me.Cursor = System.Windows.Forms.Cursors.Default

        ' The work copy is removed after printing, and a failure to delete it is ignored.
        On Error Resume Next
        Call My.Computer.FileSystem.DeleteFile(gstrBookName)
        On Error GoTo 0
        Exit Sub

' Shows the error number and its text, then closes the workbook and Excel only if a book was
' opened. On Error GoTo -1 clears the active error so the following Resume Next takes effect
' inside the handler.
ErrorHandler:
        strMsg = "ExcelKanki ERR=" & Format(Err.Number, "") & vbCrLf & ErrorToString(Err.Number)
        MsgBox(strMsg, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, My.Application.Info.Title)
        On Error GoTo -1
        On Error Resume Next
        xlsSheet = Nothing
        If Not xlsBook Is Nothing Then
            xlsBook.Close()
            xlsBook = Nothing
            Call Excel_App_Close()
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default
        On Error GoTo 0
        Exit Sub

    End Sub

    ''' <summary>
    ''' Activated fires every time the form regains focus. The Initialize tag set in frmFax_Load
    ''' limits the setup below to the first activation.
    ''' </summary>
    Private Sub frmFax_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Dim intID As Short
        Dim RecCnt As Boolean
        Dim Item As System.Windows.Forms.ListViewItem
        Dim Sesyu, strTanto, strFAX As String

        If Me.Tag = "Initialize" Then
            Me.Tag = ""

            ' The designer controls are put into the arrays so the rest of the form can reach them
            ' by index.
            txtAite(0) = txtAite_0
            txtAite(1) = txtAite_1
            txtAite(2) = txtAite_2

            txtBikou(0) = txtBikou_0
            txtBikou(1) = txtBikou_1
            txtBikou(2) = txtBikou_2
            txtBikou(3) = txtBikou_3
            txtBikou(4) = txtBikou_4
            txtBikou(5) = txtBikou_5

            OptAlign(0) = optAlign_0
            OptAlign(1) = optAlign_1
            OptAlign(2) = optAlign_2

            mstrKanriNo = L_W.KanriNo
            ' The form needs the project's EFanPlan.mdb under the work folder's mstrKanriNo
            ' subfolder. If the file is absent, the form closes with Cancel before touching the
            ' database.
            If My.Computer.FileSystem.FileExists(gIni.strWorkFolder & "\" & mstrKanriNo & "\EFanPlan.mdb") = False Then
                DialogResult = System.Windows.Forms.DialogResult.Cancel
                Close()
                Exit Sub
            End If

            ' Any open connection is closed before OpenKenDB opens the project database, so gcmd
            ' works against this project. If Open_Check fails, the connection is closed again and
            ' the form cancels.
            If gcnDatabase.State = ConnectionState.Open Then
                gcnDatabase.Close()
            End If
            Call OpenKenDB(mstrKanriNo, gIni.strWorkFolder)

            If Open_Check() = False Then
                If gcnDatabase.State = ConnectionState.Open Then
                    gcnDatabase.Close()
                End If
                DialogResult = System.Windows.Forms.DialogResult.Cancel
                Close()
                Exit Sub
            End If

            With lsvAite
                .View = System.Windows.Forms.View.Details
                .LabelEdit = False
                .HideSelection = False
                With .Columns
                    .Clear()
                    .Add("")
                    .Add("相手先会社名")
                    .Add("担当者名")
                    .Add("FAX番号")
                    ' Column widths are multiples of the lblDummy width: 2, 10, 5 and 7 units add
                    ' up to 24, and the list itself is 25 units wide.
                    .Item(0).Width = lblDummy.Width * 2
                    .Item(1).Width = lblDummy.Width * 10
                    .Item(2).Width = lblDummy.Width * 5
                    .Item(3).Width = lblDummy.Width * 7
                End With
                .Width = lblDummy.Width * 25
            End With

            ' Sesyu ends with the value from the last tblBukken row, or stays empty when there are
            ' no rows.
            Sesyu = ""
            gcmd.CommandText = "select * from tblBukken"
            gdbRD = gcmd.ExecuteReader
            RecCnt = gdbRD.HasRows
            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read
                    Sesyu = gdbRD("Sesyu").ToString
                Loop
            End If
            gdbRD.Close()

            gcmd.CommandText = "select * from tblNots03 where RecNo=1"
            gdbRD = gcmd.ExecuteReader
            RecCnt = gdbRD.HasRows
            gdbRD.Close()
            ' If tblNots03 has no RecNo 1, the first recipient is created from Sesyu. This is the
            ' row that cmdAite_Click refuses to delete.
            If RecCnt = False Then
                gcmd.Parameters.Clear()
                gcmd.CommandText = "INSERT INTO tblNots03 (RecNo) VALUES (1)"
                intID = gcmd.ExecuteNonQuery

                gcmd.CommandText = "UPDATE tblNots03 SET Aite=?, Aite_New=? WHERE RecNo=1"
                gcmd.Parameters.AddWithValue("@Aite", Sesyu)
                gcmd.Parameters.AddWithValue("@Aite_New", Sesyu)
                gcmd.ExecuteNonQuery()
                gcmd.Parameters.Clear()
            End If

            gcmd.CommandText = "select * from tblNots03 ORDER BY RecNo"
            gdbRD = gcmd.ExecuteReader
            ' With no rows, the list stays empty.
            If gdbRD.HasRows = False Then
                gdbRD.Close()
                Exit Sub
            End If
            ' Aite_New wins over Aite, and only Aite is trimmed. Sesyu is cleared for each
            ' row, so a row with both columns blank shows an empty name.
            Do While gdbRD.Read
                Sesyu = ""
                If Trim(gdbRD("Aite").ToString) <> "" Then
                    Sesyu = Trim(gdbRD("Aite").ToString)
                End If
                If Trim(gdbRD("Aite_New").ToString) <> "" Then
                    Sesyu = gdbRD("Aite_New").ToString
                End If
                strTanto = ""
                If Trim(gdbRD("Tan").ToString) <> "" Then strTanto = gdbRD("Tan").ToString
                strFAX = ""
                If Trim(gdbRD("Fax").ToString) <> "" Then strFAX = gdbRD("Fax").ToString

                ' Each loaded row is added checked, so every stored recipient is printed unless
                ' the user unchecks it. The subitem handling matches cmdAdd_Click.
                Item = lsvAite.Items.Add("")
                If lsvAite.Items.Item(lsvAite.Items.Count - 1).SubItems.Count > 1 Then
                    lsvAite.Items.Item(lsvAite.Items.Count - 1).SubItems.Item(1).Text = Sesyu
                Else
                    lsvAite.Items.Item(lsvAite.Items.Count - 1).SubItems.Insert(1, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, Sesyu))
                End If
                If lsvAite.Items.Item(lsvAite.Items.Count - 1).SubItems.Count > 2 Then
                    lsvAite.Items.Item(lsvAite.Items.Count - 1).SubItems.Item(2).Text = strTanto
                Else
                    lsvAite.Items.Item(lsvAite.Items.Count - 1).SubItems.Insert(2, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strTanto))
                End If
                If lsvAite.Items.Item(lsvAite.Items.Count - 1).SubItems.Count > 3 Then
                    lsvAite.Items.Item(lsvAite.Items.Count - 1).SubItems.Item(3).Text = strFAX
                Else
                    lsvAite.Items.Item(lsvAite.Items.Count - 1).SubItems.Insert(3, New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, strFAX))
                End If
                lsvAite.Items.Item(lsvAite.Items.Count - 1).Checked = True
            Loop
            gdbRD.Close()
        End If
    End Sub

    ''' <summary>
    ''' Places both panels at the same spot over the form and hides them. Each panel is then shown
    ''' by its own button.
    ''' </summary>
    Private Sub Form_Initialize_Renamed()
        Me.Height = 280
        fraAite.Top = 16 : fraAite.Left = 8
        fraAite.Visible = False
        fraBikou.Top = 16 : fraBikou.Left = 8
        fraBikou.Visible = False
    End Sub

    Private Sub frmFax_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        ' MescMode codes 119, 2 and 3 set gIni.intEcoMode to 1 and choose the customer or sales
        ' flags. Any other value leaves gIni unchanged.
        If gMesc.MescMode <> "" Then
            Select Case gMesc.MescMode
                Case "119"
                    gIni.intEcoMode = 1
                    gIni.intCustomer = 0
                    gIni.intEigyou = 0
                Case "2"
                    gIni.intEcoMode = 1
                    gIni.intCustomer = 1
                    gIni.intEigyou = 0
                Case "3"
                    gIni.intEcoMode = 1
                    gIni.intCustomer = 0
                    gIni.intEigyou = 1
            End Select
        End If

        ' The tag triggers the one-time setup in frmFax_Activated.
        Me.Tag = "Initialize"
    End Sub

    Private Sub txtAite_KeyDown(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAite_0.KeyDown, txtAite_1.KeyDown, txtAite_2.KeyDown
        Dim Index As Short
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000

        Select Case Sender.Name
            Case "txtAite_0"
                Index = 0
            Case "txtAite_1"
                Index = 1
            Case "txtAite_2"
                Index = 2
        End Select

        ' Enter or Down moves to the next recipient box, and from the last box to cmdAdd_0. Up
        ' moves back and does nothing on the first box.
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.Down
                If Index <> 2 Then
                    Index = Index + 1
                    txtAite(Index).Focus()
                Else
                    cmdAdd_0.Focus()
                End If
            Case System.Windows.Forms.Keys.Up
                If Index <> 0 Then
                    Index = Index - 1
                    txtAite(Index).Focus()
                End If
        End Select

    End Sub

    Private Sub txtBikou_KeyDown(ByVal Sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBikou_0.KeyDown, txtBikou_1.KeyDown, txtBikou_2.KeyDown, txtBikou_3.KeyDown, txtBikou_4.KeyDown, txtBikou_5.KeyDown
        Dim Index As Short
        Dim KeyCode As Short = e.KeyCode
        Dim Shift As Short = e.KeyData \ &H10000

        Select Case Sender.Name
            Case "txtBikou_0"
                Index = 0
            Case "txtBikou_1"
                Index = 1
            Case "txtBikou_2"
                Index = 2
            Case "txtBikou_3"
                Index = 3
            Case "txtBikou_4"
                Index = 4
            Case "txtBikou_5"
                Index = 5
        End Select

        ' The same navigation runs over the six remark boxes, and Enter or Down on the last box
        ' moves to cmdAddB_0.
        Select Case KeyCode
            Case System.Windows.Forms.Keys.Return, System.Windows.Forms.Keys.Down
                If Index <> 5 Then
                    Index = Index + 1
                    txtBikou(Index).Focus()
                Else
                    cmdAddB_0.Focus()
                End If
            Case System.Windows.Forms.Keys.Up
                If Index <> 0 Then
                    Index = Index - 1
                    txtBikou(Index).Focus()
                End If
        End Select

    End Sub

    Private Sub txtCnt_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtCnt.Leave
        ' The page count is normalised when the box loses focus, and Fax_Print converts it again
        ' the same way.
        txtCnt.Text = CIntSafty(txtCnt.Text)
    End Sub

    ''' <summary>
    ''' Fills one sheet per checked list row. It reads tblBukken, tblPlan and tblNots04 once before
    ''' the loop, then writes the date, mstrKanriNo, page count, recipient, project name,
    ''' ventilation text, plan name and the six remarks. Returns False when a sheet cannot be opened
    ''' or ErrMsg declines an error.
    ''' </summary>
    Public Function Fax_Print() As Boolean
        Dim strHiduke, strPrintDate As String
        Dim strSinsyu As String
        Dim i, k, cntr, intCnt As Short
        Dim strKenmei As String
        Dim nskPtn As Short
        Dim sFind, strVentCnt As String
        Dim strPlanName, strT, strKaisyaMei, strTanto, strFax, strHatumei As String
        Dim strBikou(6) As String

        On Error GoTo ErrorHandler

        Fax_Print = True

        ' The date is taken once, so every sheet gets the same value.
        strHiduke = Format(Now, "yyyy/MM/dd")
        strPrintDate = Trim(mstrKanriNo)

        intCnt = CIntSafty(txtCnt.Text)
        ' A count of 0 leaves a gap of two ideographic spaces. Otherwise Str adds a leading space,
        ' so 3 gives 送信枚数（本紙含む） 3 枚.
        If intCnt = 0 Then
            strSinsyu = "送信枚数（本紙含む）" & ChrW(12288) & ChrW(12288) & "枚"
        Else
            strSinsyu = "送信枚数（本紙含む）" & Str(intCnt) & " 枚"
        End If

        strKenmei = ""
        strVentCnt = ""
        gcmd.CommandText = "select * from tblBukken"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read
                strKenmei = RTrim(gdbRD("Kenmei").ToString)

                ' Codes 0, 1 and 2 give 0.3, 0.5 and 0.7 changes per hour. Any other code keeps
                ' the previous text, which is empty if none matched.
                Select Case gdbRD("VentilationCountCode")
                    Case 0
                        strVentCnt = "0.3回/h"
                    Case 1
                        strVentCnt = "0.5回/h"
                    Case 2
                        strVentCnt = "0.7回/h"
                End Select

            Loop
        End If
        gdbRD.Close()

        strPlanName = ""
        gcmd.CommandText = "select * from tblPlan"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read
                strPlanName = gdbRD("PlanNameEdit").ToString
            Loop
        End If
        gdbRD.Close()

        cntr = 0
        gcmd.CommandText = "select * from tblNots04 ORDER BY RecNo"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            ' strBikou is indexed by RecNo, so rows 1 to 6 fill elements 1 to 6 and element 0 is
            ' never set. nskPtn keeps the Align of the last row, or 0 if the table is empty.
            Do While gdbRD.Read
                cntr = gdbRD("RecNo")
                If Trim(gdbRD("Bikou").ToString) <> "" Then
                    strBikou(cntr) = gdbRD("Bikou").ToString
                End If
                nskPtn = gdbRD("Align")
            Loop
        End If
        gdbRD.Close()

        For i = 0 To lsvAite.Items.Count - 1
            If lsvAite.Items(i).Checked = True Then

                ' Align 0 uses template B送信案内, 1 uses B送信案内-C, and any other value uses B送信案内-R.
                If nskPtn = 0 Then
                    strT = "B送信案内"
                Else
                    If nskPtn = 1 Then
                        strT = "B送信案内-C"
                    Else
                        strT = "B送信案内-R"
                    End If
                End If

                ' The sheet name uses the list index, so row 2 gives 送信案内2. Str adds a leading
                ' space that Trim removes.
                sFind = "送信案内" & Trim(Str(i))
                ' The cells below are written to xlsSheet after this call. On False, the function
                ' stops and returns False.
                If ExSheetOpen2(strT, sFind, strT) = False Then
                    Fax_Print = False
                    Exit Function
                End If

                '日付
                xlsSheet.cells(1, 11) = strHiduke

                xlsSheet.cells(2, 11) = strPrintDate

                'データ出力
                xlsSheet.cells(23, 11) = strSinsyu

                ' Trimmed list values go to A4, to B6 followed by an ideographic space and 様, and
                ' to A8 after the FAX label.
                strKaisyaMei = Trim(lsvAite.Items.Item(i).SubItems(1).Text)   '会社名
                xlsSheet.cells(4, 1) = strKaisyaMei
                strTanto = Trim(lsvAite.Items.Item(i).SubItems(2).Text)     '担当
                xlsSheet.cells(6, 2) = strTanto & ChrW(12288) & "様"
                strFax = Trim(lsvAite.Items.Item(i).SubItems(3).Text)   'FAX
                xlsSheet.cells(8, 1) = ChrW(12288) & "お客様ＦＡＸ：" & strFax

                ' Column A rows 33, 39, 42 and 43 receive the subject line, the body sentence with
                ' the project name, the ventilation rate and the plan name.
                strHatumei = "件名" & ChrW(12288) & strKenmei & ChrW(12288) & "換気見積プラン資料送付の件"
                xlsSheet.cells(33, 1) = strHatumei
                strHatumei = strKenmei & ChrW(12288) & "の換気システムの見積、プラン資料を送付を致します。"

                xlsSheet.cells(39, 1) = strHatumei
                strHatumei = "  換気システム:" & strVentCnt
                xlsSheet.cells(42, 1) = strHatumei
                strHatumei = "    " & strPlanName & "による全体計画換気プラン"
                xlsSheet.cells(43, 1) = strHatumei

                ' Remark k+1 goes to column B, row 54+k, so remark 1 lands in B54 and remark 6 in
                ' B59.
                For k = 0 To 5
                    strT = "B" & Trim(Str(54 + k)) & ":B" & Trim(Str(54 + k))
                    xlsSheet.cells(54 + k, 2) = strBikou(k + 1)
                Next k

            End If
        Next i

        xlsSheet = Nothing
        On Error GoTo 0
        Exit Function

ErrorHandler:
        ' When ErrMsg returns True, execution goes on with the next statement. Otherwise the
        ' function ends returning False.
        If ErrMsg(Err.Number, "Fax_Print") Then
            Resume Next
        End If
        Fax_Print = False
        On Error GoTo 0

    End Function


End Class
