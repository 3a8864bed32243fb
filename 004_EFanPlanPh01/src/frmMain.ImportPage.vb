' Drives the floor-plan import and scale page of the main form. InitiailizeControl gathers the
' four sets of per-diagram designer controls into indexed arrays and opens the master database.
' ProcessPageInScale loads tblZumen into the flexZumen grid and copies each row into those
' controls. ProcessPageOutImport writes the user's choices back: it renames imported files to
' 図面n.ext in the work folder, and for cleared slots it deletes the diagram and its dependent rows.
' txtFileNamePre holds the name last loaded or saved for each slot, and comparing it with
' txtFileName is how the save step tells new, unchanged and cleared diagrams apart; slot index i
' maps to ZumenID and SeqNumber i+1.
Partial Class frmMain
	Inherits System.Windows.Forms.Form

#Region "InitiailizeControl(変数に設定)"

    ''' <summary>
    ''' Must run before the page methods below, since they index these control arrays; the wait
    ''' cursor stays up until the controls are configured.
    ''' </summary>
    Private Sub InitiailizeControl()

        Me.Cursor = Cursors.WaitCursor

        Me.KeyPreview = True

        ' Each array slot 0–3 stands for one diagram, and the same index is used across all arrays
        ' and by the page methods.
        txtFileName(0) = Me.txtFileName_0
        txtFileName(1) = Me.txtFileName_1
        txtFileName(2) = Me.txtFileName_2
        txtFileName(3) = Me.txtFileName_3

        txtFileNamePre(0) = Me.txtFileNamePre_0
        txtFileNamePre(1) = Me.txtFileNamePre_1
        txtFileNamePre(2) = Me.txtFileNamePre_2
        txtFileNamePre(3) = Me.txtFileNamePre_3

        Me.txtSelectWidth(0) = Me.txtSelectWidth_0
        Me.txtSelectWidth(1) = Me.txtSelectWidth_1
        Me.txtSelectWidth(2) = Me.txtSelectWidth_2
        Me.txtSelectWidth(3) = Me.txtSelectWidth_3

        Me.txtSelectHeight(0) = Me.txtSelectHeight_0
        Me.txtSelectHeight(1) = Me.txtSelectHeight_1
        Me.txtSelectHeight(2) = Me.txtSelectHeight_2
        Me.txtSelectHeight(3) = Me.txtSelectHeight_3

        txtRealWidth(0) = Me.txtRealWidth_0
        txtRealWidth(1) = Me.txtRealWidth_1
        txtRealWidth(2) = Me.txtRealWidth_2
        txtRealWidth(3) = Me.txtRealWidth_3

        txtRealHeight(0) = Me.txtRealHeight_0
        txtRealHeight(1) = Me.txtRealHeight_1
        txtRealHeight(2) = Me.txtRealHeight_2
        txtRealHeight(3) = Me.txtRealHeight_3

        txtScaleFactor(0) = Me.txtScaleFactor_0
        txtScaleFactor(1) = Me.txtScaleFactor_1
        txtScaleFactor(2) = Me.txtScaleFactor_2
        txtScaleFactor(3) = Me.txtScaleFactor_3

        txtZumenName(0) = Me.txtZumenName_0
        txtZumenName(1) = Me.txtZumenName_1
        txtZumenName(2) = Me.txtZumenName_2
        txtZumenName(3) = Me.txtZumenName_3

        cmdBrowse(0) = Me.cmdBrowse_0
        cmdBrowse(1) = Me.cmdBrowse_1
        cmdBrowse(2) = Me.cmdBrowse_2
        cmdBrowse(3) = Me.cmdBrowse_3

        cmdCalculate(0) = Me.cmdCalculate_0
        cmdCalculate(1) = Me.cmdCalculate_1
        cmdCalculate(2) = Me.cmdCalculate_2
        cmdCalculate(3) = Me.cmdCalculate_3

        cmdSyncScale(0) = Me.cmdSyncScale_0
        cmdSyncScale(1) = Me.cmdSyncScale_1
        cmdSyncScale(2) = Me.cmdSyncScale_2
        cmdSyncScale(3) = Me.cmdSyncScale_3

        cmdDelete(0) = Me.cmdDelete_0
        cmdDelete(1) = Me.cmdDelete_1
        cmdDelete(2) = Me.cmdDelete_2
        cmdDelete(3) = Me.cmdDelete_3

        cmdRev(0) = Me.cmdRev_0
        cmdRev(1) = Me.cmdRev_1
        cmdRev(2) = Me.cmdRev_2
        cmdRev(3) = Me.cmdRev_3

        cmdEdit(0) = Me.cmdEdit_0
        cmdEdit(1) = Me.cmdEdit_1
        cmdEdit(2) = Me.cmdEdit_2
        cmdEdit(3) = Me.cmdEdit_3

        lblLead(0) = Me.lblLead_0
        lblLead(1) = Me.lblLead_1
        lblLead(2) = Me.lblLead_2
        lblLead(3) = Me.lblLead_3

        leadMain(0) = Me.leadMain_0
        leadMain(1) = Me.leadMain_1
        leadMain(2) = Me.leadMain_2
        leadMain(3) = Me.leadMain_3

        OpenMstDB()

        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        'txtFileNamePreを非表示
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        Dim intI As Short
        ' Previous-name boxes are bookkeeping only, read by ProcessPageOutImport to detect
        ' changes, so they are hidden from the user.
        For intI = 0 To txtFileNamePre.GetUpperBound(0) - 1
            txtFileNamePre(intI).Visible = False
        Next
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' 縮尺をｸﾘｱ
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        For intI = 0 To txtScaleFactor.GetUpperBound(0) - 1
            ' Scale factors start blank; ProcessPageInScale later refills them from tblZumen.
            txtScaleFactor(intI).Text = ""
        Next

        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        'スクロールバーを非表示にする
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        For intI = 0 To leadMain.GetUpperBound(0) - 1
            ' Strips border, frame and tab stop from each leadMain control so it sits flat inside
            ' its page.
            With leadMain(intI)
                .Appearance = 0
                .BorderStyle = 0
                .TabStop = False
                .FrameThickness = 0
            End With

        Next
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' タブコントロールの高さを修正
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        TabControl.Location = New Point(0, 80)
        ''''''''''''''''''''''''''''''''''''''''''''''''''''
        Me.Cursor = Cursors.Default

        ' Only the first diagram's selection size boxes are made read-only; the others stay
        ' editable.
        Me.txtSelectWidth_0.ReadOnly = True
        Me.txtSelectHeight_0.ReadOnly = True
        For intI = 0 To cmdBrowse.GetUpperBound(0) - 1
            cmdBrowse(intI).TabIndex = 7
        Next

        Me.SplitContainer1.TabStop = False
        Me.SplitContainer2.TabStop = False
        Me.SplitContainer3.TabStop = False
        Me.SplitContainer4.TabStop = False
        ' These loops use a fixed 0 To 3, unlike the bound-based loops above, so all four revision
        ' buttons are shown and all four scale-sync buttons hidden.
        For intI = 0 To 3
            cmdRev(intI).Visible = True
        Next
        For intI = 0 To 3
            cmdSyncScale(intI).Visible = False
        Next

    End Sub

#End Region

#Region "DisplayPage"
    ''' <summary>
    ''' Sets the window title and status bar for the import page, then switches mode and zoom. For
    ''' management number K1, project name A and eco mode 1 at 50 Hz the title ends '- (K1) - A -
    ''' 50Hz'; a blank project name is left out.
    ''' </summary>
    Public Sub DisplayPage()
        Me.Text = "V-upⅢ いい換気プラン - 図面取り込み ＆ 縮尺設定"
        Me.Text = Me.Text & " - (" & L_W.KanriNo & ")"
        If Trim(L_W.Kenmei) <> "" Then
            Me.Text = Me.Text & " - " & L_W.Kenmei
        End If
        If gIni.intEcoMode = 1 Then
            Me.Text = Me.Text & " - " & CStr(L_W.Hz) & "Hz"
        End If

        Me.stbMain.Items(0).Text = "【図面取り込み ＆ 縮尺設定】　平面図を取り込み、縮尺を決定します。"

        Call ChangeMode(3)
        ' intScaleType is 1-based, so setting 1 checks toolbar item 0 and hands that same item to
        ' ZoomAlign.
        CType(Me.tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton).Checked = True
        Call ZoomAlign(Me.tlbMain.Items(gIni.intScaleType - 1))

    End Sub
#End Region

#Region "ProcessPageInImport 取り込み時のリロード"

    ''' <summary>
    ''' Returns True unconditionally; the False assignment before it is overwritten at once.
    ''' </summary>
    Public Function ProcessPageInImport() As Boolean

        ProcessPageInImport = False

        ProcessPageInImport = True

    End Function

#End Region

#Region "ProcessPageOut"

    ''' <summary>
    ''' Saves the import page. It returns 0 when a chosen file is missing, 1 when at least one slot
    ''' holds a file and 2 when every slot is blank; L_W.ZumenCnt is set to the non-blank count only
    ''' on the 1 and 2 paths.
    ''' </summary>
    Public Function ProcessPageOutImport() As Integer

        Dim strFilename2 As String  'ファイル名
        Dim strExt As String
        Dim intI As Short
        Dim intZumenCnt As Short = 0
        Dim lngPosition As Short

        ProcessPageOutImport = 0

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' 分割画面
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        For intI = 0 To UBound(txtFileName) - 1

            '保存先のパスを作成
            strFilename2 = gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & Trim(txtFileName(intI).Text)
            '取込み図面が空白の場合
            If Trim(txtFileName(intI).Text) = "" Then
                '空白にしたファイル名に、取込み済みの図面がある場合
                If Trim(txtFileName(intI).Text) <> Trim(txtFileNamePre(intI).Text) Then
                    ' Reached only when the box was cleared after a file had been imported, i.e.
                    ' the user removed a diagram; errors deleting the old file are ignored.
                    If Trim(txtFileNamePre(intI).Text) <> "" Then
                        On Error Resume Next
                        Kill(gIni.strWorkFolder & "\" & L_W.KanriNo & "\" & Trim(txtFileNamePre(intI).Text))
                        On Error GoTo 0

                        ' Holds up to 51 room IDs (indices 0 to 50) for this diagram. They are
                        ' collected first so the reader is closed before the update or delete
                        ' commands reuse gcmd.
                        Dim intRoomID(50) As Integer
                        Dim intRoomCnt As Short = 0
                        Dim intJ As Short = 0
                        gcmd.CommandText = "select * from tblRoom WHERE ZumenID=" & CStr(intI + 1)
                        gdbRD = gcmd.ExecuteReader
                        If gdbRD.HasRows Then
                            While gdbRD.Read
                                intRoomID(intRoomCnt) = CInt(gdbRD.Item("RoomID"))
                                intRoomCnt = intRoomCnt + 1
                            End While
                        End If
                        gdbRD.Close()

                        Dim intRet As Short
                        ' Tag 2 keeps the rooms by reassigning them to ZumenID 8; any other tag
                        ' deletes the rooms together with their product, parts, duct and
                        ' calculation rows.
                        If cmdDelete(intI).Tag = 2 Then
                            For intJ = 0 To intRoomCnt - 1
                                gcmd.CommandText = "Update tblRoom SET ZumenID = 8 WHERE RoomID=" & CStr(intRoomID(intJ))
                                intRet = gcmd.ExecuteNonQuery
                            Next
                        Else
                            For intJ = 0 To intRoomCnt - 1
                                ' Child rows keyed by RoomID go first, using the IDs gathered
                                ' earlier, because the rooms themselves are then deleted by
                                ' ZumenID.
                                gcmd.CommandText = "delete * from tblHinban WHERE RoomID=" & CStr(intRoomID(intJ))
                                intRet = gcmd.ExecuteNonQuery
                                gcmd.CommandText = "delete * from tblBuzai WHERE RoomID=" & CStr(intRoomID(intJ))
                                intRet = gcmd.ExecuteNonQuery
                                gcmd.CommandText = "delete * from tblDuctPipe WHERE RoomID=" & CStr(intRoomID(intJ))
                                intRet = gcmd.ExecuteNonQuery
                                gcmd.CommandText = "delete * from tblDuctPipeMulti WHERE RoomID=" & CStr(intRoomID(intJ))
                                intRet = gcmd.ExecuteNonQuery
                            Next
                            gcmd.CommandText = "delete from tblRoom WHERE ZumenID=" & CStr(intI + 1)
                            intRet = gcmd.ExecuteNonQuery
                            For intJ = 0 To intRoomCnt - 1
                                ' tblRoomCalc rows are removed after tblRoom, relying on the saved
                                ' ID list since the room rows are already gone.
                                gcmd.CommandText = "delete from tblRoomCalc WHERE RoomID=" & CStr(intRoomID(intJ))
                                intRet = gcmd.ExecuteNonQuery
                            Next
                        End If
                        ' Whichever room branch ran, the diagram's own row and its shape and
                        ' symbol rows are always deleted.
                        gcmd.CommandText = "delete from tblZumen WHERE SeqNumber=" & CStr(intI + 1)
                        intRet = gcmd.ExecuteNonQuery
                        gcmd.CommandText = "delete from tblZukei WHERE ZumenID=" & CStr(intI + 1)
                        intRet = gcmd.ExecuteNonQuery
                        gcmd.CommandText = "delete from tblZukeiKigou WHERE ZumenID=" & CStr(intI + 1)
                        intRet = gcmd.ExecuteNonQuery
                        ' Plan number 80 gets extra shape cleanup through ZukeiDelete.
                        If L_W.PlanNo = 80 Then
                            ZukeiDelete(intI + 1)
                        End If
                    End If
                End If
            Else
                '指定のパスにファイルが存在するか確認
                If Dir(strFilename2) = "" Then
                    ' A missing file aborts the whole save with return 0, even if earlier slots
                    ' were already processed, and puts focus on the offending box.
                    MsgBox("ﾌｧｲﾙが見つかりません。" & vbCrLf & strFilename2 & "(i=" & intI & ")", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    txtFileName(intI).Focus()
                    Exit Function
                End If

                '取込済みの台帳を選択時、ロードし直さない
                If UCase(Trim(txtFileName(intI).Text)) <> UCase(Trim(txtFileNamePre(intI).Text)) Then
                    ' The extension is the text after the last dot. For 'plan.jpg' the dot is at 5
                    ' and the length 8, so Right takes 3 characters, 'jpg'; a name without a dot
                    ' gives position 0 and the whole name as the extension.
                    lngPosition = InStrRev(Trim(txtFileName(intI).Text), ".")
                    strExt = Microsoft.VisualBasic.Right(Trim(txtFileName(intI).Text), Len(Trim(txtFileName(intI).Text)) - lngPosition)
                    If Trim(txtFileNamePre(intI).Text) = "" Then
                        On Error Resume Next
                        ' First import into this slot: the file is copied to the fixed name
                        ' 図面n.ext (n = slot + 1), copy errors are ignored, and the grid and text
                        ' box switch to that name.
                        FileCopy(strFilename2, gIni.strWorkFolder & "\" & L_W.KanriNo & "\図面" & CStr(intI + 1) & "." & strExt)
                        On Error GoTo 0
                        flexZumen.Item(0, intI).Value = CStr(intI + 1)
                        flexZumen.Item(1, intI).Value = "図面" & CStr(intI + 1) & "." & strExt
                        txtFileName(intI).Text = "図面" & CStr(intI + 1) & "." & strExt

                        On Error Resume Next
                        ' The selected source file is removed after copying, leaving only the 図面n
                        ' copy in the folder.
                        Call Kill(strFilename2)
                        On Error GoTo 0
                        ' Recording the new name as previous makes the next save treat this slot
                        ' as unchanged.
                        txtFileNamePre(intI).Text = txtFileName(intI).Text
                    Else
                        On Error Resume Next
                        On Error GoTo 0
                        ' Replacing an earlier import: here the copy runs with error trapping off,
                        ' so a copy failure raises out of the function, while the delete after it
                        ' still ignores errors.
                        FileCopy(strFilename2, gIni.strWorkFolder & "\" & L_W.KanriNo & "\図面" & CStr(intI + 1) & "." & strExt)
                        On Error Resume Next
                        Call Kill(strFilename2)
                        On Error GoTo 0
                        flexZumen.Item(0, intI).Value = CStr(intI + 1)
                        flexZumen.Item(1, intI).Value = "図面" & CStr(intI + 1) & "." & strExt
                        txtFileName(intI).Text = "図面" & CStr(intI + 1) & "." & strExt

                        txtFileNamePre(intI).Text = txtFileName(intI).Text

                    End If
                End If

                ' Counts every non-blank slot, whether newly imported or unchanged.
                intZumenCnt = intZumenCnt + 1

            End If
        Next intI
        L_W.ZumenCnt = intZumenCnt

        If intZumenCnt > 0 Then
            ProcessPageOutImport = 1
        Else
            ProcessPageOutImport = 2
        End If

    End Function

#End Region

#Region "ProcessPageInScale　基本図面データ読込み"

    ''' <summary>
    ''' Loads tblZumen into flexZumen and the per-diagram controls. The grid must start empty, since
    ''' columns are appended here and each row is addressed by the running count.
    ''' </summary>
    Public Function ProcessPageInScale() As Boolean

        Dim intI As Short
        Dim intJ As Short
        Dim intK As Short

        ProcessPageInScale = False

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'ZumenCnt = ファイル数
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        L_W.ZumenCnt = 0

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' 座標データの抽出
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'sql作成
        L_W.ZumenID = 1

        gcmd.CommandText = "select * from tblZumen order by SeqNumber"
        gdbRD = gcmd.ExecuteReader

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' フィールド行作成
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        For intI = 0 To gdbRD.FieldCount - 1
            ' One grid column per database field, captioned with the field name, so the fixed
            ' column indices used below follow tblZumen's field order.
            flexZumen.Columns.Add("Column" & CStr(intI + 1), gdbRD.GetName(intI))
        Next

        While gdbRD.Read
            flexZumen.Rows.Add()
            For intI = 0 To gdbRD.FieldCount - 1
                ' Values are stored as strings; ToString turns a null field into an empty string.
                flexZumen.Item(intI, L_W.ZumenCnt).Value = gdbRD.Item(intI).ToString
            Next intI
            L_W.ZumenCnt = L_W.ZumenCnt + 1
        End While
        gdbRD.Close()
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '一覧表用行追加　最低でも４枚分の行がないと次行追加を押したときによけいな
        '行が追加されてしまう。
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        For intJ = L_W.ZumenCnt To 4 - 1
            ' Pads the grid to at least four rows: with two diagrams, rows 0 and 1 hold data and
            ' rows 2 and 3 are added blank; with four or more, no row is added.
            flexZumen.Rows.Add()
        Next

        lblLead(0).Visible = False

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '入力画面に読込んだデータを表示
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        For intK = 0 To L_W.ZumenCnt - 1
            ' Column positions: 1 file name, 2 scale factor, 5 and 6 selected width and height, 7
            ' and 8 real width and height, 9 diagram name.
            txtFileName(intK).Text = flexZumen.Item(1, intK).Value
            ' Filling the previous-name box with the same name lets ProcessPageOutImport recognise
            ' this slot as already imported and skip the copy.
            txtFileNamePre(intK).Text = flexZumen.Item(1, intK).Value
            txtSelectWidth(intK).Text = flexZumen.Item(5, intK).Value
            txtSelectHeight(intK).Text = flexZumen.Item(6, intK).Value
            txtRealWidth(intK).Text = flexZumen.Item(7, intK).Value
            txtRealHeight(intK).Text = flexZumen.Item(8, intK).Value
            txtScaleFactor(intK).Text = flexZumen.Item(2, intK).Value
            ' Tag keeps the scale factor as loaded, alongside the editable Text.
            txtScaleFactor(intK).Tag = flexZumen.Item(2, intK).Value
            txtZumenName(intK).Text = flexZumen.Item(9, intK).Value
            If L_W.ZumenCnt = 0 Then
                cmdSyncScale(intK).Enabled = False
            Else
                cmdSyncScale(intK).Enabled = True
            End If

        Next
        ProcessPageInScale = True

    End Function
#End Region

End Class
