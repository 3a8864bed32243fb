''' <summary>
''' Saves the current property either under its current management number or under a new one typed
''' by the user. On load it shows L_W.KanriNo and may disable the new-number option. The OK button
''' checks the choice and puts the chosen number in the shared gstrNewKanriNo. It then closes
''' gcnDatabase and gcnKenmeiDatabase, copies the work folder of L_W.KanriNo into the data folder
''' under the chosen number, and reopens the work database with OpenKenDB. For a new number it also
''' rewrites tblBukken, copies the tblKenmei row of the old number to the new number through the
''' grid dgView, and either renames the work folder or keeps the old one.
''' </summary>
Public Class frmSave

#Region "イベント"
    '----------------------------------------------------------------------
    '   処理概要：フォームのロード処理
    '   処理説明：該当物件の管理№を表示する。書き込んだ文字を消す
    '----------------------------------------------------------------------
    Private Sub frmSave_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblKanriNo.Text = L_W.KanriNo
        TxtKanriNo.Text = ""
        ' When L_W.JobNo is 1 only the save under the current number is offered;
        ' TxtKanriNo_GotFocus also tests Enabled, so focusing the text box cannot select the
        ' disabled option.
        If L_W.JobNo = 1 Then
            optSyori_1.Enabled = False
        End If
    End Sub

    '----------------------------------------------------------------------
    '   処理概要：OKボタンをクリックしたときの処理
    '----------------------------------------------------------------------
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim strMsg As String
        Dim strTbl As String
        Dim bolHasRows As Boolean
        Dim intCnt As Integer
        Dim intI As Integer
        Dim intfieldcnt As Integer

        ' intTmpJobNo records the chosen path (0 none, 1 current number, 2 new number), and the
        ' later branches test it rather than the option buttons.
        Dim intTmpJobNo As Short
        intTmpJobNo = 0

        If optSyori_0.Checked Then
            '[現在の管理Noで保存]をクリックした場合
            gstrNewKanriNo = lblKanriNo.Text
            DialogResult = System.Windows.Forms.DialogResult.OK
            intTmpJobNo = 1
        End If

        If optSyori_1.Checked Then
            '新管理Noの入力チェック
            If AnsiLenB(TxtKanriNo.Text) > 20 Then
                MsgBox("新管理Noが長すぎます。", MsgBoxStyle.Exclamation, Me.Text)
                TxtKanriNo.Focus()
                Exit Sub
            End If

            If Trim(TxtKanriNo.Text) = "" Then
                strMsg = "新管理No を入力して下さい。"
                MsgBox(strMsg, MsgBoxStyle.Information, My.Application.Info.Title)
                TxtKanriNo.Focus()
                Exit Sub
            End If

            ' A False from chkKanriNo is reported with the list of forbidden characters, and the
            ' number is later used as a folder name under the data and work folders.
            If chkKanriNo(TxtKanriNo.Text) = False Then
                strMsg = "新管理No「 " & Trim(TxtKanriNo.Text) & " 」に使用できない文字が含まれています。" _
                        & vbCrLf & _
                        "　　（「\」「/」「:」「.」「;」「*」「?」「""」「<」「>」「|」は使用できません）"
                MsgBox(strMsg, MsgBoxStyle.Information, My.Application.Info.Title)
                TxtKanriNo.Focus()
                Exit Sub
            End If

            ' An existing folder means the number is taken: with strDataFolder D:\Data and input "
            ' A-01 ", the path D:\Data\A-01 is tested and, if present, the save is refused.
            If My.Computer.FileSystem.DirectoryExists(gIni.strDataFolder & "\" & Trim(TxtKanriNo.Text)) = True Then
                strMsg = "新管理No「 " & Trim(TxtKanriNo.Text) & " 」は既に存在します。"
                MsgBox(strMsg, MsgBoxStyle.Information, My.Application.Info.Title)
                TxtKanriNo.Focus()
                Exit Sub
            End If

            gstrNewKanriNo = Trim(TxtKanriNo.Text)
            DialogResult = System.Windows.Forms.DialogResult.OK
            intTmpJobNo = 2
        End If

        ' An empty gstrNewKanriNo skips the save and the copy, and the Else branch only closes the
        ' connections.
        If gstrNewKanriNo <> "" Then
            '新管理Noでテーブルの存在チェック
            '別管理Noとして保存の場合
            If intTmpJobNo = 2 Then
                strTbl = "tblBukken"
                ' tblBukken is updated through gcmd before the folder copy, so the copied database
                ' already carries the new number.
                gcmd.CommandText = "select * from " & strTbl
                gdbRD = gcmd.ExecuteReader()
                bolHasRows = gdbRD.HasRows
                gdbRD.Close()
                ' An empty tblBukken gets a placeholder row with RecNo 1 so the following UPDATE
                ' has a row to change.
                If bolHasRows = False Then
                    '物件テーブルにレコードが無い場合
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "INSERT INTO " & strTbl & " (RecNo) VALUES (1)"
                    gcmd.ExecuteNonQuery()
                End If

                '物件テーブル更新（新管理No）
                gcmd.Parameters.Clear()
                ' The UPDATE has no WHERE clause, so every row of tblBukken gets the number;
                ' single quotes are doubled, so A'1 is written as 'A''1'.
                gcmd.CommandText = "UPDATE " & strTbl & " SET KanriNo  = '" & Replace(Trim(gstrNewKanriNo), "'", "''") & "'"
                intCnt = gcmd.ExecuteNonQuery()

                '旧物件DBを開く（lblKanriNo）
                OpenBukkenDB()

                '物件マスタ　レイアウト表コピー
                'テーブルの存在チェック
                strTbl = "tblKenmei"

                ' Reads the tblKenmei rows of the old number through gcmdKen after OpenBukkenDB
                ' has opened that database.
                gcmdKen.CommandText = "select * from " & strTbl & " WHERE KanriNo='" & Replace(Trim(L_W.KanriNo), "'", "''") & "'"

                On Error Resume Next

                gdbRD = gcmdKen.ExecuteReader()
                ' FieldCount - 1 is the last index: five fields give indexes 0 to 4 and grid
                ' columns Column1 to Column5, each headed by its field name, which the UPDATE
                ' below uses as the column name.
                intfieldcnt = gdbRD.FieldCount - 1
                For intI = 0 To intfieldcnt
                    dgView.Columns.Add("Column" & CStr(intI + 1), gdbRD.GetName(intI))
                Next

                intCnt = 0
                ' Each row read becomes a grid row holding its values as strings, and intCnt is
                ' the grid row being filled.
                Do While gdbRD.Read
                    dgView.Rows.Add()
                    For intI = 0 To gdbRD.FieldCount - 1
                        dgView.Item(intI, intCnt).Value = gdbRD.Item(intI).ToString
                    Next
                    intCnt = intCnt + 1
                Loop

                gdbRD.Close()

                gcmdKen.CommandText = "select * from " & strTbl & " WHERE KanriNo='" & Replace(Trim(gstrNewKanriNo), "'", "''") & "'"

                On Error Resume Next

                gdbRD = gcmdKen.ExecuteReader()

                bolHasRows = gdbRD.HasRows
                gdbRD.Close()
                ' A missing row for the new number is inserted with only KanriNo set, so the
                ' per-column updates below find a row to change.
                If bolHasRows = False Then
                    '物件テーブルにレコードが無い場合
                    gcmdKen.Parameters.Clear()
                    gcmdKen.CommandText = "INSERT INTO " & strTbl & " (KanriNo) VALUES ('" & Replace(Trim(gstrNewKanriNo), "'", "''") & "')"
                    gcmdKen.ExecuteNonQuery()
                End If

                gcmdKen.Parameters.Clear()
                '物件テーブル更新（レイアウト） dgView (0,0)行目、０列目（共通フラグ）は除く
                With dgView.Rows(0)  '0レコード目（レイアウト表の内容）
                    intI = 1
                    For intI = 1 To .Cells.Count - 1
                        If .Cells(intI).Value <> "" Then
                            gcmdKen.Parameters.Clear()
                            ' One UPDATE is sent per non-empty cell, naming the column by the grid
                            ' header and doubling single quotes in the value.
                            gcmdKen.CommandText = "UPDATE " & strTbl & " SET " & dgView.Columns(intI).HeaderText & " = '" & Replace(CStr(.Cells(intI).Value), "'", "''") & "'" _
                                            & " WHERE KanriNo = '" & Replace(Trim(gstrNewKanriNo), "'", "''") & "'"

                            gcmdKen.ExecuteNonQuery()

                        End If
                    Next
                End With

            End If

            '接続している場合、場所詳細DB（gcnDatabase）、大元のDB（gcnKenmeiDatabase）をクローズする
            '作業中の物件
            If gcnDatabase.State = ConnectionState.Open Then
                gcnDatabase.Close()

                ' When the closed connection is the tracked target database, its folder's
                ' last-write time is set back to gdtKenFolderUpdate, so the folder keeps the
                ' stored time.
                If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                    '取得した対象DBと同じ場合
                    On Error Resume Next
                    '対象DBのフォルダのタイムスタンプを保存
                    IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                    On Error GoTo 0
                End If

            End If

            '大本のDB
            If gcnKenmeiDatabase.State = ConnectionState.Open Then
                gcnKenmeiDatabase.Close()
            End If

            '新管理Noフォルダがもしもなければ、新管理No フォルダ作成
            On Error Resume Next
            ' The target folder is created only if missing; for the current-number save it may
            ' already exist.
            If My.Computer.FileSystem.DirectoryExists(gIni.strDataFolder & "\" & gstrNewKanriNo) = False Then
                My.Computer.FileSystem.CreateDirectory(gIni.strDataFolder & "\" & gstrNewKanriNo)
            End If
            On Error GoTo 0

            Dim strSourceDir As String
            Dim strTargetDir As String
            Dim intFlg As Short

            strSourceDir = gIni.strWorkFolder & "\" & L_W.KanriNo
            strTargetDir = gIni.strDataFolder & "\" & gstrNewKanriNo

            intFlg = 1

            ' strSourceDir is the work folder of the old number and strTargetDir the data folder
            ' of the chosen number; a nonzero result from IsCopyDir switches L_W to the chosen
            ' number, reopens it and returns at once, skipping the timestamp step, the Doc
            ' deletion, the rename and Me.Close.
            If IsCopyDir(strSourceDir, strTargetDir, intFlg) <> 0 Then
                L_W.KanriNo = gstrNewKanriNo
                L_W.WriteSettings()  '現在の編集中の管理No（後続処理を行うため、必要）
                OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
                Return
            End If
            Dim dtmTemp1 As DateTime
            Dim dtmTemp2 As DateTime
            Dim dtmTemp3 As DateTime

            dtmTemp1 = IO.Directory.GetLastWriteTime(strSourceDir)
            dtmTemp2 = IO.Directory.GetLastWriteTime(strTargetDir)
            ' dtmTemp3 is the last-write time of EFanPlan.mdb in the work folder, and the target
            ' folder is given that time, so its timestamp follows the database rather than the
            ' moment of the copy.
            dtmTemp3 = IO.Directory.GetLastWriteTime(strSourceDir & "\EFanPlan.mdb")

            On Error Resume Next
            '新規保存の場合
            IO.Directory.SetLastWriteTime(strTargetDir, dtmTemp3)
            On Error GoTo 0


        Else
            '作業中の物件の場合
            '接続している場合、場所詳細DB（gcnDatabase）、大元のDB（gcnKenmeiDatabase）をクローズする
            '作業中の物件
            If gcnDatabase.State = ConnectionState.Open Then
                gcnDatabase.Close()

                If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                    '取得した対象DBと同じ場合
                    On Error Resume Next
                    '対象DBのフォルダのタイムスタンプを保存
                    IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                    On Error GoTo 0
                End If

            End If

            '大本のDB
            If gcnKenmeiDatabase.State = ConnectionState.Open Then
                gcnKenmeiDatabase.Close()
            End If
        End If


        If intTmpJobNo = 2 Then
            '別管理Noとして保存の場合
            If gIni.DocDelete = 1 Then
                '新フォルダのドキュメントを削除する場合。コピーしてきた旧フォルダから
                If My.Computer.FileSystem.DirectoryExists(gIni.strDataFolder & "\" & gstrNewKanriNo & "\Doc") = True Then
                    My.Computer.FileSystem.DeleteDirectory(gIni.strDataFolder & "\" & gstrNewKanriNo & "\Doc", FileIO.DeleteDirectoryOption.DeleteAllContents)
                End If
            End If

            ' When chkRev is checked, the work copy moves to the new number: the work folder is
            ' renamed, its Doc folder is removed under the same DocDelete rule, and L_W is
            ' switched and saved before OpenKenDB reopens it.
            If chkRev.Checked = True Then
                '新管理Noで実行する場合、Noの移し変え
                On Error Resume Next
                My.Computer.FileSystem.RenameDirectory(gIni.strWorkFolder & "\" & L_W.KanriNo, gstrNewKanriNo)
                On Error GoTo 0

                If gIni.DocDelete = 1 Then
                    '新フォルダのドキュメントを削除する場合。コピーしてきた旧フォルダから
                    If My.Computer.FileSystem.DirectoryExists(gIni.strWorkFolder & "\" & gstrNewKanriNo & "\Doc") = True Then
                        My.Computer.FileSystem.DeleteDirectory(gIni.strWorkFolder & "\" & gstrNewKanriNo & "\Doc", FileIO.DeleteDirectoryOption.DeleteAllContents)
                    End If
                End If

                L_W.KanriNo = gstrNewKanriNo
                L_W.WriteSettings()  '現在の編集中の管理No（後続処理を行うため、必要）
                OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)

            Else
                '別管理Noとして保存の場合で、現在の管理No（lblKanriNo）で実行する場合
                OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)

                '物件テーブル更新（新管理No）
                ' 物件テーブルにレコードが有るかチェック
                strTbl = "tblBukken"
                ' The earlier UPDATE wrote the new number into tblBukken through gcmd; because
                ' work stays under the old number, the same placeholder and UPDATE steps write
                ' L_W.KanriNo back.
                gcmd.CommandText = "select * from " & strTbl
                gdbRD = gcmd.ExecuteReader()
                bolHasRows = gdbRD.HasRows
                gdbRD.Close()
                If bolHasRows = False Then
                    '物件テーブルにレコードが無い場合
                    gcmd.Parameters.Clear()
                    gcmd.CommandText = "INSERT INTO " & strTbl & " (RecNo) VALUES (1)"
                    gcmd.ExecuteNonQuery()
                End If

                gcmd.Parameters.Clear()
                gcmd.CommandText = "UPDATE " & strTbl & " SET KanriNo  = '" & Replace(Trim(L_W.KanriNo), "'", "''") & "'"
                intCnt = gcmd.ExecuteNonQuery()
            End If

        Else
            '現在の管理Noで保存の場合
            OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
        End If

        ' Every path that reaches this line closes the dialog; DialogResult was set to OK above
        ' when an option was chosen.
        Me.Close()

    End Sub

    '----------------------------------------------------------------------
    '   処理概要：Cancelボタンをクリックした時の処理
    '----------------------------------------------------------------------
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel leaves gstrNewKanriNo, the connections and the folders as they were.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    '----------------------------------------------------------------------
    '   処理概要：管理番号にカーソルが入ったときに別管理№の保存にチェックSET
    '----------------------------------------------------------------------
    Private Sub TxtKanriNo_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtKanriNo.GotFocus
        '別管理No をチェックする
        If optSyori_1.Checked = False AndAlso optSyori_1.Enabled = True Then
            ' Typing a new number implies the new-number save, so that option is selected and
            ' chkRev is enabled.
            optSyori_1.Checked = True
            chkRev.Enabled = True
        End If
    End Sub

    '----------------------------------------------------------------------
    '   処理概要：新管理№入力後の処理
    '   処理説明：Enterの時保存ボタンへ、↓キーの時保存ボタンへ
    '----------------------------------------------------------------------
    Private Sub TxtKanriNo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtKanriNo.KeyDown
        Select Case e.KeyCode

            ' Enter and Down both move focus to OK without saving; the save starts only when OK is
            ' clicked.
            Case Keys.Enter, Keys.Down
                OK_Button.Focus()

        End Select
    End Sub

    '----------------------------------------------------------------------
    '   処理概要：[現在の管理Noで保存]　[別管理Noとして保存]を選択された時に別管理Noの時新管理Noへカーソル、現在の時OKボタンへ
    '----------------------------------------------------------------------
    Private Sub optSyori_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSyori_0.Click, optSyori_1.Click
        ' One handler serves both option buttons and tells them apart by the late-bound sender
        ' name; chkRev applies only to the new-number save, so it is disabled for the
        ' current-number option.
        If sender.name = "optSyori_1" Then
            chkRev.Enabled = True
            TxtKanriNo.Focus()
        Else
            chkRev.Enabled = False
            OK_Button.Focus()
        End If
    End Sub
#End Region


End Class
