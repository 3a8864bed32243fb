' Saves the drawing-scale page of this form, opens the page once, moves to other phases and saves
' state on close. ProcessPageOutScale checks each drawing's scale from the grid flexZumen and the
' per-drawing text boxes. It then writes one tblZumen row per drawing, updates the phase columns
' of tblPhase, and extends the layer output flags in tblZumenSitei for newly added drawings.
' ChangePhase runs ProcessPageOutImport and then ProcessPageOutScale before it sets L_W.PhaseNo
' and calls LinkExe. The Activated handler fills mintZumenCntPre and the three mstrOutPut strings,
' which ProcessPageOutScale later compares against, and FormClosing saves window settings and
' closes the other forms and connections.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "End Process Section"
    ''' <summary>
    ''' Returns True only after every check passes and all writes have run; each early exit returns
    ''' the initial False so callers stop. Drawings are numbered 1 to L_W.ZumenCnt while grid rows
    ''' and control arrays start at 0, hence j = i - 1 in every loop.
    ''' </summary>
    Public Function ProcessPageOutScale() As Boolean
        ProcessPageOutScale = False
        Dim i As Short
        Dim j As Integer
        Dim theSQL As String
        Dim bolFoundKenRecord As Boolean
        Dim intDelZumenCnt As Short
        Dim cnt As Short
        Dim tmpRealWidth As Single

        For i = 1 To L_W.ZumenCnt
            j = i - 1
            ' Grid column 2 holds the scale factor; a value under 0.0001 counts as unset, so the
            ' first such drawing's tab is selected and the function returns False.
            If basCommon.CDblSafty(flexZumen.Item(2, j).Value) < 0.0001 Then
                MsgBox("図面" & j + 1 & " の縮尺を決めてください。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                TabControl.SelectedIndex = j
                Exit Function
            End If
        Next

        tmpRealWidth = 0 '実測寸法ゼロ
        For i = 1 To L_W.ZumenCnt
            j = i - 1

            ' When either real-dimension box reads as zero, a scale factor equal to one of the
            ' listed round values is treated as suspect and needs a Yes to go on; No focuses that
            ' scale box and returns False. tmpRealWidth holds the scale factor here, not a width.
            ' Example: real width 0 and scale 100 prompts, while scale 123.5 passes silently.
            If basCommon.CSngSafty(txtRealWidth(j).Text) = 0 Or basCommon.CSngSafty(txtRealHeight(j).Text) = 0 Then
                'Ⅴ-upｶﾞｸｼｭ'06/12/4 add start 
                tmpRealWidth = basCommon.CSngSafty(txtScaleFactor(j).Text)
                Select Case tmpRealWidth
                    Case _
                         1, 20, 30, 50, 100, 200, 250, 300, 400, 500, 600
                        TabControl.SelectedIndex = j
                        If MsgBox("（実際の寸法）欄が入力されていない。もしくは、［縮尺計算］" & vbCrLf & _
                        "ボタンが押されていません。" & vbCrLf & vbCrLf & _
                           "数値に間違いありませんか？" & vbCrLf & "　※この縮尺は図面縮尺（例： 1/100 ）とは違います。", _
                           MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "「V-upⅢでの縮尺」について") = MsgBoxResult.No Then

                            txtScaleFactor(j).Focus()
                            Exit Function
                        End If
                    Case Else
                        'OK
                End Select

                'Ⅴ-upｶﾞｸｼｭ'06/12/4 add until 
            End If
        Next

        '99/06/11 ---↓
        ' 縮尺が変更された場合、ﾀﾞｸﾄ長の再取得及び
        ' 剛体配管抵抗計算（設計圧力《直管部》）の
        ' 確認を促す
        intDelZumenCnt = 0
        ' Only for plan 80 does a scale change matter: a drawing whose grid scale differs from the
        ' scale kept in its text box Tag, and that already has tblZukeiD rows of ZumenType 0, sets
        ' intDelZumenCnt to 1. That flag drives the warning below and the later phase resets.
        If L_W.PlanNo = 80 Then '86以降削除2008/04/25 
            For i = 1 To L_W.ZumenCnt
                j = i - 1
                ' A Tag that converts to zero is read as False, so drawings with no stored scale
                ' are skipped.
                If basCommon.CDblSafty(txtScaleFactor(j).Tag) Then
                    If basCommon.CDblSafty(flexZumen.Item(2, j).Value) <> basCommon.CDblSafty(txtScaleFactor(j).Tag) Then
                        gcmd.CommandText = "select * from tblZukeiD" _
                        & " where ZumenID=" & i & " and ZumenType=0"
                        gdbRD = gcmd.ExecuteReader()
                        With gcmd
                            If gdbRD.HasRows = False Then
                            Else
                                intDelZumenCnt = 1
                            End If
                            gdbRD.Close()
                        End With
                    End If
                End If
            Next
        End If
        ' One message is shown however many drawings changed, because the flag is only ever set to
        ' 1.
        If intDelZumenCnt = 1 Then
            MsgBox("図面の縮尺が変更されました。" & vbCrLf & vbCrLf & _
                 "　ﾌﾟﾗﾝﾆﾝｸﾞ画面で ﾀﾞｸﾄ長の再取得、換気計算の確認が必要です。", _
                  MsgBoxStyle.Exclamation, My.Application.Info.Title)
        End If
        '99/06/11 ---↑

        theSQL = "tblZumen"

        ' For each drawing the row is looked up by the SeqNumber in grid column 0. A bare row
        ' keyed by i is inserted when none is found, and the row keyed by i is then updated.
        For i = 1 To L_W.ZumenCnt
            j = i - 1
            gcmd.CommandText = "select * from " & theSQL & " WHERE SeqNumber=" & flexZumen.Item(0, j).Value
            gdbRD = gcmd.ExecuteReader()
            With gcmd
                bolFoundKenRecord = gdbRD.HasRows
                ' The reader is closed before the same command object is reused for the insert and
                ' update.
                gdbRD.Close()
                If bolFoundKenRecord = False Then
                    .Parameters.Clear()
                    .CommandText = "INSERT INTO " & theSQL & " (SeqNumber) VALUES (" & i & ")"
                    .ExecuteNonQuery()
                End If
                .Parameters.Clear()
                .CommandText = "update tblZumen set FileName=?," & _
                               "ScaleFactor=" & basCommon.CDblSafty(flexZumen.Item(2, j).Value) & "," & _
                               "SelectLeft=" & basCommon.CLngSafty(flexZumen.Item(3, j).Value) & "," & _
                               "SelectTop=" & basCommon.CLngSafty(flexZumen.Item(4, j).Value) & "," & _
                               "SelectWidth=" & basCommon.CLngSafty(flexZumen.Item(5, j).Value) & "," & _
                               "SelectHeight=" & basCommon.CLngSafty(flexZumen.Item(6, j).Value) & "," & _
                               "RealWidth=" & basCommon.CLngSafty(flexZumen.Item(7, j).Value) & "," & _
                               "RealHeight=" & basCommon.CLngSafty(flexZumen.Item(8, j).Value) & "," & _
                               "ZumenName=?" & _
                               " WHERE SeqNumber=" & i
                ' The placeholders are positional, so these must be added in the same order as the
                ' two ? marks in the text: FileName first, then ZumenName.
                .Parameters.AddWithValue("@FileName", Convert.ToString(flexZumen.Item(1, j).Value))
                .Parameters.AddWithValue("@ZumenName", Convert.ToString(flexZumen.Item(9, j).Value))
                cnt = .ExecuteNonQuery()
                .Parameters.Clear()
            End With
        Next

        ' Count is read once when the loop starts, and removing item 1 each pass shifts the rest
        ' down, so the collection ends empty.
        For i = 1 To mcolZukeis.Count
            mcolZukeis.Remove(1)
        Next

        ' With no WHERE clause every tblPhase row is updated, recording the drawing count and
        ' setting the scale step to 1.
        gcmd.CommandText = "Update tblPhase SET mcintPhaseImport = " & L_W.ZumenCnt & _
        ",mcintPhaseScale = 1"
        gcmd.ExecuteNonQuery()

        '99/06/11 ---↓
        If intDelZumenCnt = 1 Then
            ' After a scale change on drawings that already had shapes, each later phase whose
            ' gtblPhaseFlg entry is 1 gets its tblPhase column set to 8.
            If gtblPhaseFlg(12) = 1 Then
                gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit1 = 8"
                gcmd.ExecuteNonQuery()
            End If
            If gtblPhaseFlg(13) = 1 Then
                gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = 8"
                gcmd.ExecuteNonQuery()
            End If
            If gtblPhaseFlg(14) = 1 Then
                gcmd.CommandText = "Update tblPhase SET mcintPhasePrint = 8"
                gcmd.ExecuteNonQuery()
            End If

        End If
        '99/06/11 ---↑
        If L_W.PlanNo = 80 Then '86以降削除2008/04/25 
            ' For plan 80 with no drawings, the same reset covers flags 9 through 14.
            If L_W.ZumenCnt = 0 Then
                If gtblPhaseFlg(9) = 1 Then
                    gcmd.CommandText = "Update tblPhase SET mcintPhasePlanning = 8"
                    gcmd.ExecuteNonQuery()
                End If
                If gtblPhaseFlg(10) = 1 Then
                    gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuctSpec = 8"
                    gcmd.ExecuteNonQuery()
                End If
                If gtblPhaseFlg(11) = 1 Then
                    gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuct = 8"
                    gcmd.ExecuteNonQuery()
                End If
                If gtblPhaseFlg(12) = 1 Then
                    gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit1 = 8"
                    gcmd.ExecuteNonQuery()
                End If
                If gtblPhaseFlg(13) = 1 Then
                    gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = 8"
                    gcmd.ExecuteNonQuery()
                End If
                If gtblPhaseFlg(14) = 1 Then
                    gcmd.CommandText = "Update tblPhase SET mcintPhasePrint = 8"
                    gcmd.ExecuteNonQuery()
                End If
            End If
        End If
        '03/08/28 add
        If L_W.ZumenCnt > mintZumenCntPre Then
            ' Runs only when there are more drawings now than when the page was opened. Strings A,
            ' B and C hold one digit per drawing; an empty string is skipped through the GoTo.
            Dim tmpStr As String = ""
            Dim intVanishJ As Short = 0
            Dim intLyr(3) As Short
            intVanishJ = 1
            Do
                Select Case intVanishJ
                    Case 1
                        tmpStr = mstrOutPut_A
                    Case 2
                        tmpStr = mstrOutPut_B
                    Case 3
                        tmpStr = mstrOutPut_C
                End Select
                If tmpStr = "" Then GoTo Continue_Do
                For i = 0 To 3
                    intLyr(i) = 0
                Next
                For i = 0 To 3
                    ' Each character is parsed as a Short, and only the first four are read.
                    If tmpStr.Length > i Then intLyr(i) = CType(tmpStr.Substring(i, 1), Short)
                Next
                ' Example: previous count 2, now 3, and stored "10" gives intLyr 1,0,0,0, then
                ' position 2 is set to 1, so "1010" is written back.
                For i = mintZumenCntPre + 1 To L_W.ZumenCnt
                    intLyr(i - 1) = 1 '前回図面枚数より多い場合
                Next
                tmpStr = ""
                For i = 0 To 3
                    tmpStr = tmpStr & intLyr(i)
                Next
                With gcmd
                    ' No WHERE clause, so every tblZumenSitei row gets the rebuilt string; the
                    ' Activated handler reads only the first row.
                    .CommandText = "Update tblZumenSitei SET "
                    Select Case intVanishJ
                        Case 1
                            .CommandText = .CommandText & "OutPut_A='"
                        Case 2
                            .CommandText = .CommandText & "OutPut_B='"
                        Case 3
                            .CommandText = .CommandText & "OutPut_C='"
                    End Select
                    .CommandText = .CommandText & tmpStr & "'"
                    .ExecuteNonQuery()
                End With
Continue_Do:
                intVanishJ = intVanishJ + 1
            Loop Until intVanishJ > 3
        End If


        ProcessPageOutScale = True
    End Function
#End Region

    ''' <summary>
    ''' Index 0 and 1 both save the import and scale pages and return early, leaving blnUnload
    ''' False, if the scale save fails. Index 0 sets phase 3 and links. Index 1 uses the import
    ''' result: 0 stops, while 1 and 2 set ZumenID 1 and phase 6 and link. When LinkExe returns
    ''' True, blnUnload is set True and the method returns; otherwise the phase goes back to 4.
    ''' </summary>
    Private Sub ChangePhase(ByRef Index As Short, ByRef blnUnload As Boolean)

        Dim intRtn As Integer

        Select Case Index
            Case 0 'Import
                ProcessPageOutImport()
                If ProcessPageOutScale() = False Then Exit Sub

                L_W.PhaseNo = 3
                If LinkExe() Then
                    blnUnload = True
                    Exit Sub
                Else
                    L_W.PhaseNo = 4
                End If

            Case 1
                intRtn = ProcessPageOutImport()
                If ProcessPageOutScale() = False Then Exit Sub

                L_W.ZumenID = 1
                Select Case intRtn
                    Case 0  '添付ファイルなし
                        Exit Sub

                    Case 1
                        L_W.PhaseNo = 6
                        If LinkExe() Then
                            blnUnload = True
                            Exit Sub
                        Else
                            L_W.PhaseNo = 4
                        End If
                    Case 2
                        L_W.PhaseNo = 6
                        If LinkExe() Then
                            blnUnload = True
                            Exit Sub
                        Else
                            L_W.PhaseNo = 4
                        End If
                End Select

        End Select
        ' Reached only when no link succeeded or Index is neither 0 nor 1; the project database is
        ' opened again from KanriNo and the work folder.
        OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
    End Sub

    ''' <summary>
    ''' Activated fires on every activation, and the Tag test makes the setup run only on the first
    ''' one. An empty KanriNo shows a message that the program can't be run directly and then ends
    ''' it.
    ''' </summary>
    Private Sub frmMain_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

        If Me.Tag = "Initialize" Then
            Me.Tag = ""
            Cursor = System.Windows.Forms.Cursors.WaitCursor
            If L_W.KanriNo = "" Then
                MsgBox("このﾌﾟﾛｸﾞﾗﾑは直接実行できません。" & vbCrLf & "EFanPlan.EXEから起動して下さい。")
                End
            End If
            MenuSet(Me)
            tlsMenuBtn3.Enabled = True
            tlsMenuProgBar.Value = 30
            OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
            ' Tag is already cleared here, so a failed Open_Check is not retried on later
            ' activations.
            If Not Open_Check() Then
                If gcnDatabase.State = ConnectionState.Open Then
                    gcnDatabase.Close()
                End If
                Cursor = Cursors.Default
                Exit Sub
            End If
            mintResizeCnt = 1
            L_W.PhaseNo = 4
            If Not ProcessPageInImport() Then Cursor = Cursors.Default : Exit Sub
            ' '2005/04/21 ----
            If Not ProcessPageInScale() Then Cursor = Cursors.Default : Exit Sub
            If L_W.ZumenCnt = 0 Then
                lblLead(0).Visible = True
            Else
                lblLead(0).Visible = False
            End If
            ' This snapshot is what ProcessPageOutScale compares against to find newly added
            ' drawings.
            mintZumenCntPre = L_W.ZumenCnt '現在の図面枚数
            mstrOutPut_A = ""
            mstrOutPut_B = ""
            mstrOutPut_C = ""
            With gcmd
                ' Only the first row is read, because Exit Do leaves after one pass. An empty
                ' table leaves all three strings empty, and ProcessPageOutScale then skips them.
                .CommandText = "SELECT * FROM tblZumenSitei" 'ﾚｲﾔ出力有無ﾌﾗｸ
                gdbRD = .ExecuteReader()
            End With
            With gdbRD
                If gdbRD.HasRows = False Then
                    GoTo gdbRDClose
                End If
                Do While .Read = True
                    mstrOutPut_A = Trim(gdbRD.Item("OutPut_A").ToString)
                    mstrOutPut_B = Trim(gdbRD.Item("OutPut_B").ToString)
                    mstrOutPut_C = Trim(gdbRD.Item("OutPut_C").ToString)
                    Exit Do
                Loop
            End With
gdbRDClose:
            gdbRD.Close()
            L_W.PhaseNo = 5
            ' Scale type 3 is turned into 2 before the page is drawn.
            If gIni.intScaleType = 3 Then gIni.intScaleType = 2
            DisplayPage()
            ' Setting -1 first makes the move to tab 0 a real change even if tab 0 was already
            ' selected.
            TabControl.SelectedIndex = -1
            TabControl.SelectedIndex = 0
            If Trim(txtZumenName(0).Text) = "" Then
                ' An empty first drawing name gets the default "1F" in full-width characters.
                txtZumenName(0).Text = StrConv(CStr(1) & "F", VbStrConv.Wide)
            End If
            If gIni.WinState_01 = FormWindowState.Maximized Then
                Me.WindowState = gIni.WinState_01
            End If
            Cursor = Cursors.Default
            Me.Tag = ""
        End If

    End Sub

    ''' <summary>
    ''' When mintUploadStart is 1, nothing is saved or closed. A frmCopy result of 2 cancels the
    ''' close. Otherwise each listed assembly name stores its own window state, and the bounds are
    ''' kept only when that state is Normal; intWindowState is set to Normal in every branch.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mintUploadStart = 1 Then Exit Sub
        Dim frmA As Form, intRtn As Integer
        intRtn = frmCopy.ShowDialog()
        Dim cancel As Boolean = e.Cancel
        Dim reason As CloseReason = e.CloseReason
        If intRtn = 2 Then
            e.Cancel = True
            Exit Sub
        End If
        L_WInit()
        Select Case My.Application.Info.AssemblyName
            Case "EFanPlanPh01", "EFANPlANPH01"
                gIni.WinState_01 = gintWindowState
                If gIni.WinState_01 = FormWindowState.Normal Then
                    gIni.intWindowState = FormWindowState.Normal
                    gIni.lngLeft = Me.Left
                    gIni.lngTop = Me.Top
                    gIni.lngWidth = Me.Width
                    gIni.lngHeight = Me.Height
                Else
                    gIni.intWindowState = FormWindowState.Normal
                End If
            Case "EFanPlanPh04", "EFANPlANPH04"
                gIni.WinState_04 = gintWindowState
                If gIni.WinState_04 = FormWindowState.Normal Then
                    gIni.intWindowState = FormWindowState.Normal
                    gIni.lngLeft = Me.Left
                    gIni.lngTop = Me.Top
                    gIni.lngWidth = Me.Width
                    gIni.lngHeight = Me.Height
                Else
                    gIni.intWindowState = FormWindowState.Normal
                End If
            Case "EFanPlanPh06", "EFANPlANPH06"
                gIni.WinState_06 = gintWindowState
                If gIni.WinState_06 = FormWindowState.Normal Then
                    gIni.intWindowState = FormWindowState.Normal
                    gIni.lngLeft = Me.Left
                    gIni.lngTop = Me.Top
                    gIni.lngWidth = Me.Width
                    gIni.lngHeight = Me.Height
                Else
                    gIni.intWindowState = FormWindowState.Normal
                End If
            Case "EFanPlanPh09", "EFANPlANPH09"
                gIni.WinState_09 = gintWindowState
                If gIni.WinState_09 = FormWindowState.Normal Then
                    gIni.intWindowState = FormWindowState.Normal
                    gIni.lngLeft = Me.Left
                    gIni.lngTop = Me.Top
                    gIni.lngWidth = Me.Width
                    gIni.lngHeight = Me.Height
                Else
                    gIni.intWindowState = FormWindowState.Normal
                End If
            Case "EFanPlanPh10", "EFANPlANPH10"
                gIni.WinState_10 = gintWindowState
                If gIni.WinState_10 = FormWindowState.Normal Then
                    gIni.intWindowState = FormWindowState.Normal
                    gIni.lngLeft = Me.Left
                    gIni.lngTop = Me.Top
                    gIni.lngWidth = Me.Width
                    gIni.lngHeight = Me.Height
                Else
                    gIni.intWindowState = FormWindowState.Normal
                End If
            Case Else
                gIni.intWindowState = FormWindowState.Normal
                gIni.lngLeft = Me.Left
                gIni.lngTop = Me.Top
                gIni.lngWidth = Me.Width
                gIni.lngHeight = Me.Height
        End Select
        ' Both settings files are written before the other forms and connections are closed.
        gIni.WriteSettings()
        L_W.WriteSettings() 'System Infomation
        ' Errors are ignored from here on, so one failing close does not stop the rest.
        On Error Resume Next
        ' OpenForms is copied to an array first because closing forms changes the collection while
        ' it is being walked.
        Dim arrForms(My.Application.OpenForms.Count - 1) As Form
        CType(My.Application.OpenForms, System.Collections.ICollection).CopyTo(arrForms, 0)
        For Each frmA In arrForms 'CloseForms
            If frmA.Name <> Me.Name Then frmA.Close()
        Next frmA
        frmA = Nothing

        ' gcmd is disposed only when the main connection is still open.
        If gcnDatabase.State = ConnectionState.Open Then
            gcmd.Dispose()
            gcnDatabase.Close()
        End If

        If gcnMstDatabase.State = ConnectionState.Open Then
            gcnMstDatabase.Close()
        End If
        If gcnMstRoomDatabase.State = ConnectionState.Open Then
            gcnMstRoomDatabase.Close()
        End If
        If gcnKenmeiDatabase.State = ConnectionState.Open Then
            gcnKenmeiDatabase.Close()
        End If
        On Error GoTo 0
        ' Restores the Cancel value captured on entry, since this path never cancels the close.
        e.Cancel = cancel

    End Sub
End Class
