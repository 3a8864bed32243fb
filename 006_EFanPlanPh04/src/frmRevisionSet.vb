''' <summary>
''' A dialog that decides whether an estimate uses prices from before or after a price revision, and
''' saves that choice. On load it reads the saved choice from tblMituSitei into the _D fields. It
''' then reads the plan group's revision settings from the PES or SP master and the revision date,
''' and uses them to pre-select a radio button. The OK handler compares the saved revision with the
''' master one, asks the user where they differ, and writes the resulting Revision_Ini, Revision_id
''' and group number back to tblMituSitei. Me.Tag set to "Start" during Load stops the radio-button
''' handler from showing its message while the form is being filled.
''' </summary>
Public Class frmRevisionSet

    ''' <summary>
    ''' Load fills only indexes 0 and 1. The index equals the Revision_Ini value: 0 is the latest
    ''' price, 1 is the pre-revision price. That is why the code can write
    ''' optRevision(mintRevision_Ini_D).Checked.
    ''' </summary>
    Dim optRevision(2) As RadioButton

    ''' <summary>
    ''' These three fields come from the first tblHinGroupName_ACHRate row for the current plan
    ''' group; the _D fields hold what tblMituSitei last saved.
    ''' </summary>
    Dim mintRevision_flg As Short = 0
    Dim mintRevision_Ini As Short = 0
    Dim mintRevision_id As Short = 0

    Dim mdtRevision_Date As Date

    Dim mintRevision_Ini_D As Short = 0
    Dim mintRevision_id_D As Short = 0

    ''' <summary>
    ''' The group number saved with the last choice; Load compares it with L_W.PlanGroupNo to decide
    ''' which radio button to force.
    ''' </summary>
    Dim mintRevision_GroupNo As Short = 0

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Dim Revision_Ini As Short = 0
        Dim Revision_id As Short = 0

        ' This is cleared on every OK, and only the branch for an older saved revision with saved
        ' Revision_Ini 0 sets it to 1.
        gintRevision_HikakuFlg = 0

        ' With flag 0 the panel is hidden, so the result is derived from the saved and master
        ' values; with flag 1 the visible radio buttons decide. Any other flag leaves both values
        ' at 0.
        Select Case mintRevision_flg
            Case 0
                Select Case mintRevision_id_D
                    Case 0  '新規作成
                        Revision_Ini = 0
                        Revision_id = mintRevision_id
                    Case Else
                        ' Example: saved id 1 with Ini 1 against master id 3 gives a gap of 2, so
                        ' the older-property prompt appears; "Yes" keeps id 1 and price mode 1.
                        If mintRevision_id - mintRevision_id_D >= 2 And mintRevision_Ini_D = 1 Then
                            If MsgBox("物件の作成時期が古いため、当時の価格を取得できない可能性があります。" & Chr(13) & Chr(10) & "「当時の価格」のまま作成しますか？" & vbCrLf & "※「いいえ」を選択で、最新の価格となります。", vbYesNo + vbQuestion, "見積価格設定確認") = vbYes Then
                                Revision_Ini = 1
                                Revision_id = mintRevision_id_D
                            Else
                                Revision_Ini = 0
                                Revision_id = mintRevision_id
                                ' Exit Select leaves the Select on mintRevision_id_D, so a "No"
                                ' here skips the comparisons below.
                                Exit Select
                            End If
                        End If
                        ' Saved id equals master id: only a saved pre-revision choice needs
                        ' confirming; a saved 0 already means latest prices.
                        If mintRevision_id_D = mintRevision_id Then
                            Select Case mintRevision_Ini_D
                                Case 1  '改訂前で作成
                                    If MsgBox("本物件の見積書は価格改定(" & Format(mdtRevision_Date, "yyyy/M/d") & ")前の価格です。" & Chr(13) & Chr(10) &
                            "このまま「改定前の価格」で作成しますか？" & vbCrLf & "※「いいえ」を選択で、最新の価格となります。", vbYesNo + vbQuestion, "見積価格設定確認") = vbYes Then
                                        Revision_Ini = 1
                                        Revision_id = mintRevision_id
                                    Else
                                        Revision_Ini = 0
                                        Revision_id = mintRevision_id
                                    End If
                                Case 0  '改訂後で作成
                                    Revision_Ini = 0
                                    Revision_id = mintRevision_id
                            End Select
                        ElseIf mintRevision_id_D < mintRevision_id Then
                            ' Saved id is older than the master. "Yes" keeps the saved id, so the
                            ' estimate is priced as at that revision; "No" moves to the master id
                            ' with latest prices.
                            Select Case mintRevision_Ini_D
                                Case 1  '改訂前で作成
                                    If MsgBox("本物件の見積書は価格改定(" & Format(mdtRevision_Date, "yyyy/M/d") & ")以前に作成されています。" & Chr(13) & Chr(10) &
                            "「当時の価格」のまま作成しますか？" & vbCrLf & "※「いいえ」を選択で、最新の価格となります。", vbYesNo + vbQuestion, "見積価格設定確認") = vbYes Then
                                        Revision_Ini = 1
                                        Revision_id = mintRevision_id_D
                                    Else
                                        Revision_Ini = 0
                                        Revision_id = mintRevision_id
                                    End If
                                Case 0  '改訂後で作成
                                    If MsgBox("本物件の見積書は価格改定(" & Format(mdtRevision_Date, "yyyy/M/d") & ")以前に作成されています。" & Chr(13) & Chr(10) &
                            "「当時の価格」のまま作成しますか？" & vbCrLf & "※「いいえ」を選択で、最新の価格となります。", vbYesNo + vbQuestion, "見積価格設定確認") = vbYes Then
                                        Revision_Ini = 0
                                        Revision_id = mintRevision_id_D
                                    Else
                                        Revision_Ini = 0
                                        Revision_id = mintRevision_id
                                    End If
                                    ' This is set whichever answer is given, but only when the
                                    ' saved choice was the latest-price mode.
                                    gintRevision_HikakuFlg = 1
                            End Select

                        Else
                            ' Saved id is newer than the master's, so the saved pair is written
                            ' back unchanged.
                            Revision_Ini = mintRevision_Ini_D
                            Revision_id = mintRevision_id_D
                        End If
                End Select

            Case 1
                ' optRevision_0 checked means latest prices (0); otherwise pre-revision (1). The
                ' id is always the master's.
                If optRevision_0.Checked = True Then
                    Revision_Ini = 0
                Else
                    Revision_Ini = 1
                End If
                Revision_id = mintRevision_id
        End Select

        gcmd.CommandText = "UPDATE tblBukken SET "
        Dim TableName As String = "tblMituSitei"
        ' The UPDATE below needs an existing row, so a row with Revision_Ini 0 is inserted when
        ' the table is empty.
        gcmd.CommandText = "select * from " & TableName
        gdbRD = gcmd.ExecuteReader
        Dim hasValue As Boolean = gdbRD.HasRows
        gdbRD.Close()

        If hasValue = False Then
            gcmd.Parameters.Clear()
            gcmd.CommandText = "INSERT INTO " & TableName & " (Revision_Ini) VALUES (0)"
            gcmd.ExecuteNonQuery()
        End If
        ' The UPDATE has no WHERE clause, so every row in tblMituSitei receives these values.
        gcmd.CommandText = "UPDATE tblMituSitei SET "
        gcmd.CommandText &= " Revision_Ini=" & Revision_Ini
        gcmd.CommandText &= ", Revision_id=" & Revision_id
        gcmd.CommandText &= ", PlanGroupNo=" & L_W.PlanGroupNo
        gcmd.ExecuteNonQuery()

        SetReadRevision(0)

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs)
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmRevisionSet_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Until Tag is cleared at the end of Load, optRevision_0_CheckedChanged returns early, so
        ' setting buttons here shows no message.
        Me.Tag = "Start"
        ControlBox = False

        optRevision(0) = optRevision_0
        optRevision(1) = optRevision_1

        gcmd.CommandText = "select * from tblMituSitei"
        gdbRD = gcmd.ExecuteReader
        Dim hasValue As Boolean = gdbRD.HasRows

        ' With no saved row, the defaults are pre-revision, id 1 and group 0. The group 0 leads to
        ' the "no previous group" branch below.
        If hasValue = False Then
            '新規作成
            optRevision(1).Checked = True   'Revision_Ini 価格改定前
            mintRevision_Ini_D = 1
            mintRevision_id_D = 1
            mintRevision_GroupNo = 0
        Else
            ' Each row overwrites the fields, so the last row read wins.
            While gdbRD.Read()
                ' Any stored value other than 1, including blank, is treated as latest-price mode
                ' 0.
                If CIntSafty(gdbRD("Revision_Ini").ToString) = 1 Then
                    optRevision(1).Checked = True   'Revision_Ini 価格改定前
                    mintRevision_Ini_D = 1
                Else
                    optRevision(0).Checked = True   'Revision_Ini 価格改定
                    mintRevision_Ini_D = 0
                End If
                mintRevision_id_D = CIntSafty(gdbRD("Revision_id").ToString) 'Revision_id 価格改定日
                mintRevision_GroupNo = CIntSafty(gdbRD("PlanGroupNo").ToString)
            End While
        End If
        gdbRD.Close()

        OpenAutoPESDB()
        OpenAutoSPDB()


        ' Plan group 1 reads the PES master; every other group reads the SP master.
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()

        ' Exit While means only the first row by RecNo is used.
        While gdbRDMstHinAuto.Read()
            mintRevision_flg = CIntSafty(gdbRDMstHinAuto("Revision_flg").ToString)
            mintRevision_Ini = CIntSafty(gdbRDMstHinAuto("Revision_ini").ToString)
            mintRevision_id = CIntSafty(gdbRDMstHinAuto("Revision_id").ToString)

            Exit While
        End While
        gdbRDMstHinAuto.Close()

        ' Both connections are closed whichever one was used.
        If gcnMstHinAutoPESDatabase.State = ConnectionState.Open Then gcnMstHinAutoPESDatabase.Close()
        If gcnMstHinAutoSPDatabase.State = ConnectionState.Open Then gcnMstHinAutoSPDatabase.Close()

        ' If no row matches, mdtRevision_Date keeps its default Date value, and that default is
        ' what the label and prompts show.
        gcmdMst.CommandText = "select * from tbl_Price_Revision_Date WHERE Revision_id=" & mintRevision_id & " ORDER BY Revision_id"
        gdbRDMst = gcmdMst.ExecuteReader
        While gdbRDMst.Read
            mdtRevision_Date = gdbRDMst("Revision_Date")
            Exit While
        End While
        gdbRDMst.Close()
        lblRevision_Date.Text = "(" & Format(mdtRevision_Date, "yyyy/M/d") & ")"

        Select Case mintRevision_flg
            Case 0  '改訂情報がない場合、修正を行わない
                panRevision.Visible = False
            Case 1
                panRevision.Visible = True
                ' Same group, with a saved latest-price choice older than the master revision: the
                ' pre-revision button is forced. Example: saved id 1 with Ini 0 against master id
                ' 2 gives Ini 1.
                If mintRevision_GroupNo = L_W.PlanGroupNo Then
                    '物件 GroupNo = 機種 GroupNo
                    If mintRevision_id_D < mintRevision_id And mintRevision_Ini_D = 0 Then
                        mintRevision_Ini_D = 1
                        optRevision(mintRevision_Ini_D).Checked = True
                    End If
                Else
                    '物件 GroupNo <> 機種 GroupNo
                    If mintRevision_GroupNo = 0 Then
                        '価格改定なしで作成
                        If mintRevision_id_D = 0 Then
                            '価格改定ありの機種で作成
                            mintRevision_Ini_D = mintRevision_Ini
                            ' With no saved group, saved id 0 and saved id 1 both take the
                            ' master's default Revision_ini; other saved ids leave the button as
                            ' read.
                            optRevision(mintRevision_Ini_D).Checked = True
                        ElseIf mintRevision_id_D = 1 Then
                            '価格改定なしの機種で作成
                            mintRevision_Ini_D = mintRevision_Ini
                            optRevision(mintRevision_Ini_D).Checked = True
                        End If
                    Else
                        '前回 GroupNo <> 機種 GroupNo
                        If mintRevision_id_D < mintRevision_id And mintRevision_Ini_D = 0 Then
                            ' A different saved group gets the same older-revision rule as the
                            ' same-group case; otherwise it falls back to the master default.
                            mintRevision_Ini_D = 1
                            optRevision(mintRevision_Ini_D).Checked = True
                        Else
                            mintRevision_Ini_D = mintRevision_Ini
                            optRevision(mintRevision_Ini_D).Checked = True
                        End If
                    End If
                End If
        End Select

        Me.Tag = ""
    End Sub

    Private Sub optRevision_0_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optRevision_0.CheckedChanged, optRevision_1.CheckedChanged
        Dim sMsg As String = ""
        Dim sName As String

        sName = sender.name
        ' Tag is non-empty only during Load, so the programmatic checks made there are ignored.
        If Me.Tag <> "" Then Exit Sub

        If panRevision.Visible = False Then Exit Sub

        ' Both buttons fire on every switch, but only the newly checked one passes this test, so
        ' one message appears per change.
        If sender.checked = True Then


            sMsg = "価格設定が変更されました。"
            MsgBox(sMsg, vbInformation, "価格設定")
        End If

    End Sub


End Class
