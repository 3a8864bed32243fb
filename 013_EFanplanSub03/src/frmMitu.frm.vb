' Saves the quotation grid flexMitu to the database when the register button is clicked. Every
' write runs inside one OleDb transaction on gcnDatabase, through the shared command gcmd. The
' handler first checks that no partly filled row lacks an item name in column 1 and asks for
' confirmation. It then clears the Syu 50–200 parts rows and walks the grid, inserting or updating
' each accessory row in tblBuzai or in tblBuzaiK, as UseTblBuzaiForMituSave decides. A fixed chain
' of helpers finishes the parts tables, tblEstimateNEW is rebuilt from the estimate rows, and each
' removed row (Out_Flg 1 in column 20) gets a tblMituLog entry before the commit and close. Grid
' columns are addressed by number: 3 part number, 4 name, 6 quantity, 7 unit price, 16 Syu, 17 old
' quantity.
Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb

Partial Friend Class frmMitu
    Inherits System.Windows.Forms.Form

    '登録ボタン
    Private Sub cmdRegist_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRegist.Click
        Dim str As String
        Dim grp As Short
        Dim blnExist As Boolean
        Dim i, s, k, bb_id, fa_id As Short
        Dim hinbanB, strGroop As String
        Dim keikaku As Short
        Dim syu As Short = 0
        Dim Md As Short = 0
        ' Starts as Nothing so the error handler can tell whether a transaction was opened and
        ' needs a rollback.
        Dim trnSave As OleDbTransaction = Nothing
        ' Any runtime error from here on goes to the handler at the end. The handler reports the
        ' error and rolls back the writes already made.
        On Error GoTo Err_Renamed

        '「項名」列に入力漏れがないかチェック
        For i = 1 To flexMitu.Rows.Count - 1
            ' A blank name cell is allowed only when every other cell of the row from column 1
            ' upward is blank too. The inner loop sets k to 1 at the first filled cell it finds,
            ' and column 0 is not checked.
            If Trim(flexMitu(i, 1)) = "" Then
                k = 0
                For s = 1 To flexMitu.Cols.Count - 1
                    If Trim(flexMitu(i, s)) <> "" Then
                        k = 1
                        Exit For
                    End If
                Next

                ' A partly filled row stops the save before any database work: the cursor moves to
                ' that row and nothing is written, so no rollback is needed.
                If k = 1 Then
                    '見積項目名が入力されていない行があります。
                    MsgBox("表紙明細項目名が設定されていない行があります。" _
                        & vbCrLf & " " & i & "行目のデータ(" & Trim(flexMitu(i, 1)) & ")を確認！！", MsgBoxStyle.Exclamation, My.Application.Info.Title)
                    flexMitu.Row = i
                    flexMitu.Focus()
                    On Error GoTo 0
                    Exit Sub

                End If

            End If
        Next

        str = "登録してよろしいですか？"
        ' Answering No also returns before the transaction is opened, leaving the grid and the
        ' database as they were.
        If MsgBox(str, MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then
            flexMitu.Focus()
            On Error GoTo 0
            Exit Sub
        End If

        ' Every statement below runs on gcmd with this transaction attached. Any later error jumps
        ' to the handler, which rolls back all of them together.
        trnSave = gcnDatabase.BeginTransaction()
        gcmd.Transaction = trnSave
        ' Clears the parts rows the loop is about to rewrite. Rows with Out_Flg 1 survive this
        ' delete, which is why the loop looks each row up before choosing between INSERT and
        ' UPDATE.
        gcmd.CommandText = "delete from tblBuzai WHERE (Syu>=50 AND Syu<=200) AND Out_Flg<>1"
        gcmd.ExecuteNonQuery()
        InitMituBuzaiSaveModeCache()
        ' In this save mode tblBuzaiK gets the same clearing. Syu 100–102 rows in rooms 300–399
        ' are also deleted there, whatever their Out_Flg.
        If IsMituFreeDesignBuzaiSave() Then
            gcmd.CommandText = "delete from tblBuzaiK WHERE (Syu>=50 AND Syu<=200) AND Out_Flg<>1"
            gcmd.ExecuteNonQuery()
            gcmd.CommandText = "DELETE FROM tblBuzaiK WHERE Syu>=100 AND Syu<=102 AND RoomID>=300 AND RoomID<400"
            gcmd.ExecuteNonQuery()
        End If
        ' Runs over all rows before the save loop, so column 20, which nearly every later step
        ' reads, is already synced from the quantity flag.
        For i = 1 To flexMitu.Rows.Count - 1
            SyncMituOutFlgFromDaisuFlg(i)
        Next i

        For i = 1 To flexMitu.Rows.Count - 1
            '部材表保存 2016.06.27
            If CIntSafty(flexMitu(i, 14)) = 0 And CIntSafty(flexMitu(i, 16)) = 0 Then
                bb_id = CIntSafty(flexMitu(i, 10))
            Else
                ' Only rows with column 14 at zero and a positive Syu in column 16 are saved to
                ' the parts tables. Because column 16 is already known to be positive, k always
                ' becomes 1 here.
                If CIntSafty(flexMitu(i, 16)) > 0 And CIntSafty(flexMitu(i, 14)) = 0 Then
                    k = 0
                    bb_id = 0
                    fa_id = 0
                    keikaku = 0
                    '2017.06.07
                    If CIntSafty(flexMitu(i, 10)) > 1000 Then
                        bb_id = CIntSafty(flexMitu(i, 10))
                    Else
                        If CIntSafty(flexMitu(i, 10)) > 0 Then
                            bb_id = CIntSafty(flexMitu(i, 10))
                        Else
                            bb_id = GetMituBodyRoomIDForRow(i)
                        End If
                    End If

                    If CIntSafty(flexMitu(i, 16)) <> 0 Then
                        k = 1
                    End If

                    If k = 1 Then
                        If Not ShouldSaveMituRowToBuzaiTables(i) Then
                            GoTo Continue_I
                        End If
                        ' The room id is taken again from column 10 when positive, otherwise from
                        ' GetMituBodyRoomIDForRow. fa_id (column 11) and keikaku (column 19)
                        ' complete the tblBuzai key together with Syu.
                        If CIntSafty(flexMitu(i, 10)) > 0 Then
                            bb_id = CIntSafty(flexMitu(i, 10))
                        Else
                            If bb_id <= 0 Then
                                bb_id = GetMituBodyRoomIDForRow(i)
                            End If
                        End If

                        fa_id = CIntSafty(flexMitu(i, 11))
                        keikaku = CIntSafty(flexMitu(i, 19))

                        hinbanB = Trim(flexMitu(i, 3))

                        If UseTblBuzaiForMituSave(bb_id) Then
                            '部材変更対応 2015.03.25

                            Dim b_nameId As Short '2024.1.10
                            ' b_nameId is the RoomID actually written to tblBuzai, while bb_id is
                            ' still what gets passed to MirrorMituDaisuTankaToTblBuzaiK below.
                            b_nameId = GetTblBuzaiRoomIDForSave(bb_id)
                            Dim out_flg As Short
                            out_flg = CIntSafty(flexMitu(i, 20))
                            If CIntSafty(flexMitu(i, 16)) = 50 And CIntSafty(flexMitu(i, 6)) > 0 And out_flg <> 1 And Not IsMituDaisuFlgNonPrint(GetMituCellTrim(i, 5)) And CLngSafty(GetMituCellTrim(i, 7)) <> 0 Then
                                ' 重複を避けるため何もしない
                            Else

                                Dim daisuu As Short
                                daisuu = GetMituRowDaisuForSave(i)
                                ' Removed rows save the old quantity from column 17. Copying it
                                ' into column 6 changes the visible grid as well, and a later
                                ' rollback does not undo that copy.
                                If out_flg = 1 Then
                                    flexMitu(i, 6) = flexMitu(i, 17)
                                    daisuu = CIntSafty(GetMituCellTrim(i, 17))
                                End If
                                syu = CIntSafty(flexMitu(i, 16))
                                ' When ResolveMituSaveHinbanB returns an empty string, the row is
                                ' matched by its name in column 4 instead of by part number.
                                hinbanB = ResolveMituSaveHinbanB(hinbanB, False, b_nameId, fa_id, keikaku, syu, 0)
                                If hinbanB = "" Then '復活!2019.9.10
                                    ' The lookup uses RoomID, RoomIDSub, KikiType and Syu plus
                                    ' name or part number. The UPDATE below uses the same WHERE,
                                    ' so it changes exactly the rows this SELECT found.
                                    gcmd.CommandText = "select * from tblBuzai WHERE HinName='" + Replace(Trim(flexMitu(i, 4)), "'", "''") + "' AND RoomID=" + CStr(b_nameId) + " AND RoomIDSub=" + _
                                    CStr(fa_id) + " AND KikiType=" + CStr(keikaku) + " AND Syu=" + CStr(syu)
                                Else
                                    gcmd.CommandText = "select * from tblBuzai WHERE HinbanB='" + Replace(hinbanB, "'", "''") + "' AND RoomID=" + CStr(b_nameId) + " AND RoomIDSub=" + _
                                    CStr(fa_id) + " AND KikiType=" + CStr(keikaku) + " AND Syu=" + CStr(syu)
                                End If
                                gdbRD = gcmd.ExecuteReader
                                blnExist = gdbRD.HasRows          'データが存在したときTrue
                                gdbRD.Close()
                                If blnExist = False Then
                                    ' The INSERT has no column list, so it depends on tblBuzai's
                                    ' column order: RoomID, Syu, HinbanB, HinName, Daisu, Tanka,
                                    ' RoomIDSub, KikiType, Out_Flg. It stores the grid's part
                                    ' number from column 3, not the resolved hinbanB.
                                    gcmd.CommandText = "insert into tblBuzai values(" + CStr(b_nameId) + "," + CStr(CIntSafty(flexMitu(i, 16))) _
                                            & ",'" + Replace(Trim(flexMitu(i, 3)), "'", "''") + "','" + Replace(Trim(flexMitu(i, 4)), "'", "''") + "'," + CStr(daisuu) + "," + CStr(CLngSafty(flexMitu(i, 7))) _
                                            & "," + CStr(fa_id) + "," + CStr(keikaku) + "," + CStr(CIntSafty(flexMitu(i, 20))) + ")"

                                Else
                                    '2019.09.10
                                    '2024.1.10
                                    If hinbanB = "" Then
                                        gcmd.CommandText = "UPDATE tblBuzai SET  RoomID=" & CStr(b_nameId) & _
                                                        ", Syu=" & CStr(CIntSafty(flexMitu(i, 16))) & _
                                                        ", HinName='" & Replace(Trim(flexMitu(i, 4)), "'", "''") & _
                                                        "', Daisu=" & CStr(daisuu) & _
                                                        ", Tanka=" & CStr(CLngSafty(flexMitu(i, 7))) & _
                                                         ", RoomIDSub=" & CStr(fa_id) & _
                                                        ", KikiType=" & CStr(keikaku) & " ,Out_Flg=" & CStr(CIntSafty(flexMitu(i, 20))) & " WHERE HinName='" & Replace(Trim(flexMitu(i, 4)), "'", "''") & "' AND RoomID=" & CStr(b_nameId) & " AND RoomIDSub=" & CStr(fa_id) & " AND KikiType=" & CStr(keikaku) & " AND Syu=" & CStr(syu)
                                    Else
                                        gcmd.CommandText = "UPDATE tblBuzai SET  RoomID=" & CStr(b_nameId) & _
                                                        ", Syu=" & CStr(CIntSafty(flexMitu(i, 16))) & _
                                                        ", HinbanB='" & Replace(Trim(flexMitu(i, 3)), "'", "''") & _
                                                        "', HinName='" & Replace(Trim(flexMitu(i, 4)), "'", "''") & _
                                                        "', Daisu=" & CStr(daisuu) & _
                                                        ", Tanka=" & CStr(CLngSafty(flexMitu(i, 7))) & _
                                                        ", RoomIDSub=" & CStr(fa_id) & _
                                                        ", KikiType=" & CStr(keikaku) & " ,Out_Flg=" & CStr(CIntSafty(flexMitu(i, 20))) & " WHERE HinbanB='" & Replace(hinbanB, "'", "''") & "' AND RoomID=" & CStr(b_nameId) & " AND RoomIDSub=" & CStr(fa_id) & " AND KikiType=" & CStr(keikaku) & " AND Syu=" & CStr(syu)
                                    End If
                                End If
                                gcmd.ExecuteNonQuery()
                                ' After each insert or update, the same quantity and price go to
                                ' MirrorMituDaisuTankaToTblBuzaiK. It receives the resolved part
                                ' number and the grid room bb_id.
                                MirrorMituDaisuTankaToTblBuzaiK(bb_id, fa_id, keikaku, syu, hinbanB, Trim(flexMitu(i, 4)), daisuu, CLngSafty(GetMituCellTrim(i, 7)), out_flg)

                                ' For a removed row in rooms 400–499, this marks every tblBuzai
                                ' row with this part number and Syu in the room, whatever its
                                ' RoomIDSub or KikiType.
                                If out_flg = 1 And hinbanB <> "" And (b_nameId >= 400 And b_nameId < 500) Then
                                    gcmd.CommandText = "UPDATE tblBuzai SET Out_Flg=1 ,Daisu=" & CStr(daisuu) _
                                    & " WHERE HinbanB='" & Replace(hinbanB, "'", "''") & "' AND RoomID=" & CStr(b_nameId) & " AND Syu=" & CStr(syu)
                                    gcmd.ExecuteNonQuery()
                                End If
                            End If
                        Else

                            syu = CIntSafty(flexMitu(i, 16))
                            ' Md is the RoomID for every tblBuzaiK statement of this row. A result
                            ' of zero or less skips the row, and Md also stands in for bb_id when
                            ' the grid gives no room.
                            Md = ResolveTblBuzaiKRoomIDForMituSave(i, bb_id)
                            If Md <= 0 Then
                                GoTo Continue_I
                            End If
                            If bb_id <= 0 Then
                                bb_id = Md
                            End If

                            'もし通常品番に機器類品番が紐づいていて、かつ部屋が'空調換気など（300～1000未満）なら、機器-> 通常品番の機器類品番が無くなるため編集方法は無しにする。2019.12.17追加
                            Dim tmpRoomId As Short
                            tmpRoomId = Md
                            ' Rooms 300–999 pass their own id to ResolveMituSaveHinbanB and use
                            ' exact Syu matching in the statements below. Other rooms pass Md and
                            ' treat Syu 1 by prefix.
                            If bb_id >= 300 And bb_id < 1000 Then
                                tmpRoomId = bb_id
                            End If

                            If hinbanB <> "" Then
                                ' Only a non-empty part number is resolved. An empty one stays
                                ' empty, and the row is then matched by name everywhere below.
                                hinbanB = ResolveMituSaveHinbanB(hinbanB, True, bb_id, 0, 0, syu, tmpRoomId)
                            End If

                            '2019.09.10
                            '2024.1.11 複雑だが、以下のif文はフリーは機器類品番が入っても世代がal、tankaがnullになる可能性があることや、DB情報が複雑だから、大幅な変更を避けたためのプログラムです.2のhinbanbは普通の品番です

                            If hinbanB = "" Then
                                ' Without a part number the name is matched within room Md for any
                                ' Syu. For Syu 1 outside rooms 300–999, the part number is matched
                                ' as a prefix, so stored numbers that extend it also count.
                                gcmd.CommandText = "select * from tblBuzaiK WHERE HinName='" + Replace(Trim(flexMitu(i, 4)), "'", "''") + "' AND RoomID=" + CStr(Md)
                            ElseIf bb_id >= 300 And bb_id < 1000 Then '空調換気など
                                gcmd.CommandText = "select * from tblBuzaiK WHERE HinbanB='" + Replace(hinbanB, "'", "''") + "' AND RoomID=" + CStr(Md) + " AND Syu=" + CStr(syu)
                            Else '2016.10.31 機器類より前にある部材は上に紐づく機器類が変えられている事があるため
                                If flexMitu(i, 16) = 1 Then '上に機器類品番があるなら、世代最小
                                    gcmd.CommandText = "select * from tblBuzaiK WHERE HinbanB LIKE '" + Replace(hinbanB, "'", "''") + "%' AND Syu=1 AND RoomID=" & CStr(Md)
                                ElseIf flexMitu(i, 16) = 101 Or flexMitu(i, 16) = 102 Then
                                    gcmd.CommandText = "select * from tblBuzaiK WHERE HinbanB='" + Replace(hinbanB, "'", "''") + "' AND Syu=" & flexMitu(i, 16) & " AND RoomID=" & Md
                                Else
                                    gcmd.CommandText = "select * from tblBuzaiK WHERE HinbanB='" + Replace(hinbanB, "'", "''") + "' AND RoomID=" + CStr(Md) + " AND Syu=" + CStr(syu)
                                End If
                            End If
                            gdbRD = gcmd.ExecuteReader
                            blnExist = gdbRD.HasRows          'データが存在したときTrue
                            gdbRD.Close()
                            ' When the lookup found nothing, only a minimal row is inserted:
                            ' RoomID, Syu and either name or part number. The UPDATEs that follow
                            ' fill in quantity, price and flags. Every part-number branch builds
                            ' this statement from column 3 and column 16 directly.
                            If blnExist = False Then
                                If hinbanB = "" Then
                                    gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,HinName,Syu) values(" & CStr(Md) & ",'" & Replace(Trim(flexMitu(i, 4)), "'", "''") & "'," & CStr(syu) & ")"
                                Else
                                    If flexMitu(i, 16) = 101 Or flexMitu(i, 16) = 102 Then
                                        If bb_id >= 300 And bb_id < 1000 Then '2016.10.14 空調換気など
                                            gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,HinbanB,Syu) values(" & CStr(Md) & ",'" & Replace(Trim(flexMitu(i, 3)), "'", "''") & "'," & CStr(flexMitu(i, 16)) & ")"
                                        Else
                                            '空調換気など以外は、hinbanBがあるなら世代も入れる、2016.10.31
                                            gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,HinbanB,Syu) values(" & CStr(Md) & ",'" & Replace(Trim(flexMitu(i, 3)), "'", "''") & "'," & CStr(flexMitu(i, 16)) & ")"
                                        End If
                                    Else
                                        If bb_id >= 300 And bb_id < 1000 Then '空調換気など2016.10.14
                                            gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,HinbanB,Syu) values(" & CStr(Md) & ",'" & Replace(Trim(flexMitu(i, 3)), "'", "''") & "'," & CStr(flexMitu(i, 16)) & ")"
                                        Else
                                            '空調換気など以外は、hinbanBがあるなら世代も入れる、2016.10.31
                                            gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,HinbanB,Syu) values(" & CStr(Md) & ",'" & Replace(Trim(flexMitu(i, 3)), "'", "''") & "'," & CStr(flexMitu(i, 16)) & ")"
                                        End If
                                    End If
                                End If
                                gcmd.ExecuteNonQuery()
                            End If
                            ' Syu 1 rows: removed rows first take the old quantity from column 17
                            ' into column 6.
                            If flexMitu(i, 16) = 1 Then '上に機器類品番があるなら世代は最小
                                If CIntSafty(flexMitu(i, 20)) = 1 Then
                                    flexMitu(i, 6) = flexMitu(i, 17) '撤去部材は旧数入力では外している 21.09.11
                                End If
                                ' The prefix match has no Syu filter, so every row in room Md
                                ' whose part number starts with hinbanB gets this quantity and
                                ' Out_Flg.
                                gcmd.CommandText = "UPDATE tblBuzaiK SET Daisu=" & CStr(CIntSafty(flexMitu(i, 6))) _
                                 & " ,Out_Flg=" & CStr(CIntSafty(flexMitu(i, 20))) & " WHERE HinbanB LIKE '" + Replace(hinbanB, "'", "''") + "%' AND RoomID=" & CStr(Md)
                                ' With an empty hinbanB the pattern would be just '%' and hit
                                ' every row in the room, so the statement is replaced by a match
                                ' on the name.
                                If hinbanB = "" Then
                                    gcmd.CommandText = "UPDATE tblBuzaiK SET Daisu=" & CStr(CIntSafty(flexMitu(i, 6))) _
                                     & " ,Out_Flg=" & CStr(CIntSafty(flexMitu(i, 20))) & " WHERE HinName='" + Replace(Trim(flexMitu(i, 4)), "'", "''") + "' AND RoomID=" & CStr(Md)
                                End If

                                gcmd.ExecuteNonQuery()
                            ElseIf flexMitu(i, 16) = 101 Or flexMitu(i, 16) = 102 Then
                                '世代版数選択 2019/11/18
                                Dim kyu_mituDaisu As Short = GetMituRowDaisuForSave(i)

                                If CIntSafty(flexMitu(i, 20)) = 1 Then
                                    flexMitu(i, 6) = flexMitu(i, 17) '撤去部材は旧数入力では外している 21.09.11
                                    kyu_mituDaisu = CIntSafty(GetMituCellTrim(i, 17))
                                End If

                                If bb_id >= 300 And bb_id < 1000 Then '空調換気などは従来処理を継続する
                                    gcmd.CommandText = "UPDATE tblBuzaiK SET Daisu=" & CStr(kyu_mituDaisu) _
                                     & " ,HinName='" & Replace(Trim(flexMitu(i, 4)), "'", "''") & "' ,Tanka=" & CStr(CLngSafty(flexMitu(i, 7))) & " ,Out_Flg=" & CStr(CIntSafty(flexMitu(i, 20))) & " WHERE HinbanB='" + Replace(hinbanB, "'", "''") + "' AND Syu=" & flexMitu(i, 16) _
                                     & " AND RoomID=" & Md
                                Else
                                    gcmd.CommandText = "UPDATE tblBuzaiK SET Daisu=" & CStr(kyu_mituDaisu) _
                                     & " ,HinName='" & Replace(Trim(flexMitu(i, 4)), "'", "''") & "' ,Tanka=" & CStr(CLngSafty(flexMitu(i, 7))) & " ,Out_Flg=" & CStr(CIntSafty(flexMitu(i, 20))) & " WHERE HinbanB='" + Replace(hinbanB, "'", "''") + "' AND Syu=" & flexMitu(i, 16) _
                                     & " AND RoomID=" & Md
                                End If

                                gcmd.ExecuteNonQuery()
                            Else
                                ' sArray has 51 slots (indexes 0–50). A 52nd matching row raises
                                ' an index error, which the handler turns into a rollback of the
                                ' whole save.
                                Dim sArray(50) As Short
                                Dim arraycount, j As Short
                                Dim attach_daisu, syu_total, syu_kind As Short
                                '2018.12.17
                                arraycount = 0
                                j = 0
                                attach_daisu = 0
                                'もし通常品番に機器類品番が紐づいていて、かつ部屋が'空調換気など（300～1000未満）なら、機器類世代が100以上なので、while-loop外す。2019.12.17追加
                                If bb_id < 300 Or bb_id >= 1000 Then
                                    ' Outside rooms 300–999, a Syu from 51 to 99 drops the Syu
                                    ' filter, so every Syu stored for this part number in the room
                                    ' is collected. In all other cases only rows with the row's
                                    ' own Syu are read.
                                    gcmd.CommandText = "select * from tblBuzaiK WHERE HinbanB='" + Replace(Trim(flexMitu(i, 3)), "'", "''") + "' AND RoomID=" + CStr(Md) + " AND Syu=" & flexMitu(i, 16)
                                    If CIntSafty(flexMitu(i, 16)) > 50 And CIntSafty(flexMitu(i, 16)) < 100 Then
                                        gcmd.CommandText = "select * from tblBuzaiK WHERE HinbanB='" + Replace(Trim(flexMitu(i, 3)), "'", "''") + "' AND RoomID=" + CStr(Md)
                                    End If
                                Else
                                    gcmd.CommandText = "select * from tblBuzaiK WHERE HinbanB='" + Replace(Trim(flexMitu(i, 3)), "'", "''") + "' AND RoomID=" + CStr(Md) + " AND Syu=" & flexMitu(i, 16)
                                End If
                                gdbRD = gcmd.ExecuteReader
                                If gdbRD.HasRows = False Then
                                Else
                                    While gdbRD.Read = True
                                        sArray(arraycount) = gdbRD.Item("Syu")
                                        arraycount = arraycount + 1
                                    End While
                                End If
                                gdbRD.Close()
                                If CIntSafty(flexMitu(i, 20)) = 1 Then
                                    flexMitu(i, 6) = flexMitu(i, 17) '撤去部材は旧数入力では外している 21.09.11
                                End If
                                ' Two or more matching rows share the quantity in column 6.
                                ' Attach-auto Syu values hand the whole set to
                                ' UpdateTblBuzaiKAttachPartsTotal instead.
                                If arraycount >= 2 Then
                                    syu_total = CIntSafty(flexMitu(i, 6))
                                    syu_kind = CIntSafty(flexMitu(i, 16))
                                    If IsMituAttachAutoBuzaiSyu(syu_kind) Then
                                        UpdateTblBuzaiKAttachPartsTotal(Md, hinbanB, Trim(flexMitu(i, 4)), sArray, arraycount, syu_total, CLngSafty(flexMitu(i, 7)), CIntSafty(flexMitu(i, 20)))
                                    ElseIf syu_total >= arraycount Then
                                        ' Integer division drops the remainder. For example, 7 in
                                        ' column 6 over 3 rows gives 7 \ 3 = 2 per row, so 6 is
                                        ' stored in total, and each row is updated under its own
                                        ' Syu.
                                        attach_daisu = syu_total \ arraycount
                                        If attach_daisu <= 0 Then attach_daisu = 1 '1以下なら1とする、2016.10.14
                                        For j = 0 To arraycount - 1
                                            gcmd.CommandText = "UPDATE tblBuzaiK SET Syu=" + CStr(sArray(j)) _
                                                    + " ,HinbanB='" + Replace(Trim(flexMitu(i, 3)), "'", "''") + "' ,HinName='" + Replace(Trim(flexMitu(i, 4)), "'", "''") + "' ,Daisu=" + CStr(attach_daisu) + " ,Tanka=" + CStr(CLngSafty(flexMitu(i, 7)))
                                            gcmd.CommandText = gcmd.CommandText & ",RoomID=" + CStr(Md)
                                            gcmd.CommandText = gcmd.CommandText & " ,Out_Flg=" & CStr(CIntSafty(flexMitu(i, 20)))
                                            If hinbanB = "" Then
                                                gcmd.CommandText = gcmd.CommandText & " WHERE HinName='" + Replace(Trim(flexMitu(i, 4)), "'", "''") + "' AND RoomID=" + CStr(Md)
                                            Else
                                                gcmd.CommandText = gcmd.CommandText & " WHERE HinbanB='" + Replace(hinbanB, "'", "''") + "' AND RoomID=" + CStr(Md)
                                            End If
                                            gcmd.CommandText = gcmd.CommandText + " AND Syu=" & CStr(sArray(j))
                                            gcmd.ExecuteNonQuery()
                                        Next
                                    Else
                                        ' When the total is smaller than the number of rows, for
                                        ' example 1 over 2, the whole total goes only to the row
                                        ' whose Syu equals column 16. The other rows keep their
                                        ' old quantity.
                                        gcmd.CommandText = "UPDATE tblBuzaiK SET HinbanB='" + Replace(Trim(flexMitu(i, 3)), "'", "''") + "' ,HinName='" + Replace(Trim(flexMitu(i, 4)), "'", "''") + "' ,Daisu=" + CStr(syu_total) + " ,Tanka=" + CStr(CLngSafty(flexMitu(i, 7)))
                                        gcmd.CommandText = gcmd.CommandText + ",RoomID=" + CStr(Md)
                                        gcmd.CommandText = gcmd.CommandText + " ,Out_Flg=" & CStr(CIntSafty(flexMitu(i, 20)))
                                        If hinbanB = "" Then
                                            gcmd.CommandText = gcmd.CommandText & " WHERE HinName='" + Replace(Trim(flexMitu(i, 4)), "'", "''") + "' AND RoomID=" + CStr(Md) + " AND Syu=" + CStr(syu_kind)
                                        Else
                                            gcmd.CommandText = gcmd.CommandText & " WHERE HinbanB='" + Replace(hinbanB, "'", "''") + "' AND RoomID=" + CStr(Md) + " AND Syu=" + CStr(syu_kind)
                                        End If
                                        gcmd.ExecuteNonQuery()
                                    End If
                                Else '2018.12.17
                                    ' With fewer than two matches, haba is the row's Syu and tako
                                    ' its quantity from column 6, copied there from column 17
                                    ' above for removed rows.
                                    Dim haba As Short = CIntSafty(flexMitu(i, 16))
                                    Dim tako As Short = CIntSafty(flexMitu(i, 6))
                                    ' Attach-auto Syu values query the room again for Syu 51–99 in
                                    ' ascending order, because the first query may have been
                                    ' limited to one Syu. If two or more rows are found, the total
                                    ' goes to UpdateTblBuzaiKAttachPartsTotal and the row is
                                    ' finished.
                                    If IsMituAttachAutoBuzaiSyu(haba) Then
                                        arraycount = 0
                                        gcmd.CommandText = "select Syu from tblBuzaiK WHERE HinbanB='" + Replace(Trim(flexMitu(i, 3)), "'", "''") + "' AND RoomID=" + CStr(Md) + " AND Syu>50 AND Syu<100 ORDER BY Syu"
                                        gdbRD = gcmd.ExecuteReader
                                        If gdbRD.HasRows Then '既存品
                                            While gdbRD.Read = True
                                                sArray(arraycount) = CIntSafty(gdbRD.Item("Syu").ToString)
                                                arraycount = arraycount + 1
                                            End While
                                        End If
                                        gdbRD.Close()
                                        If arraycount >= 2 Then
                                            UpdateTblBuzaiKAttachPartsTotal(Md, hinbanB, Trim(flexMitu(i, 4)), sArray, arraycount, tako, CLngSafty(flexMitu(i, 7)), CIntSafty(flexMitu(i, 20)))
                                            GoTo Continue_I
                                        End If
                                    End If
                                    ' Otherwise a single UPDATE writes Syu, part number, name,
                                    ' quantity, price, room and flag. It matches by name or part
                                    ' number inside room Md.
                                    gcmd.CommandText = "UPDATE tblBuzaiK SET Syu=" + CStr(haba) + " ,HinbanB='" + Replace(Trim(flexMitu(i, 3)), "'", "''") + "' ,HinName='" + Replace(Trim(flexMitu(i, 4)), "'", "''") + "' ,Daisu=" + CStr(tako) + " ,Tanka=" + CStr(CLngSafty(flexMitu(i, 7)))
                                    gcmd.CommandText = gcmd.CommandText + ",RoomID=" + CStr(Md)
                                    gcmd.CommandText = gcmd.CommandText + " ,Out_Flg=" & CStr(CIntSafty(flexMitu(i, 20)))
                                    If hinbanB = "" Then   '2018.10.09
                                        gcmd.CommandText = gcmd.CommandText & " WHERE HinName='" + Replace(Trim(flexMitu(i, 4)), "'", "''") + "' AND RoomID=" + CStr(Md)
                                    Else
                                        '空調換気など以外(~1000については、hinbanbの世代も更新されると、機器-通常品番機器類情報不足のため）
                                        'つまり、空調換気など以外は、hinbanBがあるなら世代も同時に更新する。2016.10.31
                                        If bb_id < 300 Or bb_id >= 1000 Then
                                            gcmd.CommandText = gcmd.CommandText & " WHERE HinbanB='" + Replace(hinbanB, "'", "''") + "' AND RoomID=" + CStr(Md)
                                        Else
                                            gcmd.CommandText = gcmd.CommandText & " WHERE HinbanB='" + Replace(hinbanB, "'", "''") + "' AND RoomID=" + CStr(Md)
                                        End If
                                    End If
                                    ' The Syu condition is appended last, so it narrows both the
                                    ' name match and the part-number match to rows of Syu haba.
                                    gcmd.CommandText = gcmd.CommandText & " And Syu = " + CStr(haba) '+2016.10.14上の条件では関係ない世代を更新してしまっていたため条件追加.新風AL-J5　3FAとAL-T5-150D3本がある場合問題があった.
                                    gcmd.ExecuteNonQuery()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
' Every skipped row jumps here, so the per-row variables are set afresh on the next pass.
Continue_I:
        Next

        ' These helpers run in this order inside the same transaction after all rows are saved. An
        ' error in any of them rolls back everything, including the loop's writes.
        UpsertMituMaterialRowsToTblBuzaiK()
        PersistMituOutFlgRows()
        RepairMituOutFlgContamination()
        PersistMituFlexDaisuToDB()
        PersistMituAddEstimateRowsToDB()
        SyncMituObjectWideToBuzaiKForFree()
        CleanupTblBuzaiKForSimpleDesign()
        CleanupTblBuzaiForFreeDesign()
        ' The estimate table is emptied and rebuilt from scratch on every save.
        gcmd.CommandText = "delete from tblEstimateNEW"
        gcmd.ExecuteNonQuery()

        '設置後2.データクリア
        gcmd.CommandText = "DELETE FROM tblEstimateNEW WHERE Groop<=0"
        gcmd.ExecuteNonQuery()

        '見積データ登録[tblEstimateNEW]
        Dim gaku As Integer = 0
        grp = 0
        Dim hyouji As Short
        Dim daisu As Short

        For i = 1 To flexMitu.Rows.Count - 1
            If IsMituEstimateSaveRow(i) Then    '2016.8.23
                If MituRowHasSaveData(i, 3, 8) Or Trim(GetMituCellTrim(i, 1)) <> "" Or Trim(GetMituCellTrim(i, 2)) <> "" Then
                    ' The group number is parsed from column 0, and rows giving zero or less are
                    ' not saved. A positive group is written back in standard form and passed with
                    ' the row index to PropagateMituEstimateBlockNo.
                    hyouji = ParseMituEstimateGroopFromNo(GetMituCellTrim(i, 0))
                    If hyouji > 0 Then
                        flexMitu.SetData(i, 0, FormatMituEstimateBlockNo(hyouji))
                        PropagateMituEstimateBlockNo(i)
                        ' grp numbers the saved rows 1, 2, 3 and so on across the whole grid,
                        ' independent of the group, and becomes each row's sequence value in the
                        ' table.
                        grp = grp + 1
                        strGroop = hyouji
                        daisu = 0
                        ' Removed or non-print rows are stored with quantity 0 and amount 0 but
                        ' keep their unit price. A normal row with quantity 3 and price 12000 gets
                        ' an amount of 36000.
                        If CIntSafty(GetMituCellTrim(i, 20)) = 1 Or IsMituDaisuFlgNonPrint(GetMituCellTrim(i, 5)) Then
                            daisu = 0
                        Else
                            daisu = GetMituRowDaisuForSave(i)
                        End If
                        gaku = daisu * CLngSafty(GetMituCellTrim(i, 7))

                        ' The value order is group, column 1, column 12, column 2, sequence, part
                        ' number, name, quantity, price, amount, a single space, Syu and column
                        ' 21. It must match tblEstimateNew's column order.
                        gcmd.CommandText = "insert into tblEstimateNew values(" + CStr(CIntSafty(strGroop)) + ",'" + Replace(Trim(flexMitu(i, 1)), "'", "''") + "','" + _
                        Replace(Trim(flexMitu(i, 12)), "'", "''") + "','" + Replace(Trim(flexMitu(i, 2)), "'", "''") + "'," + CStr(grp) + _
                        ",'" + Replace(Trim(flexMitu(i, 3)), "'", "''") + "','" + Replace(Trim(flexMitu(i, 4)), "'", "''") + "'," + CStr(daisu) + _
                        "," + CStr(CLngSafty(GetMituCellTrim(i, 7))) + "," + CStr(gaku) + _
                        ",' '," + CStr(CIntSafty(flexMitu(i, 16))) + "," + CStr(CIntSafty(flexMitu(i, 21))) + ")"
                        gcmd.ExecuteNonQuery()
                    End If
                End If
            End If
        Next
        ' Called a second time, now after tblEstimateNEW has been refilled. The first call ran
        ' before the table was emptied.
        PersistMituAddEstimateRowsToDB()
        ' One timestamp is taken for all log rows written by this save.
        Dim MituDate As Date = Now
        Dim Normal_hinban As String = ""

        '品番記憶
        For i = 1 To flexMitu.Rows.Count - 1
            ' Normal_hinban keeps the part number of the latest row with column 14 and Syu both 0.
            ' Each removed row logged below records the main part above it, or an empty string if
            ' there is none yet.
            If CIntSafty(flexMitu(i, 14)) = 0 And CIntSafty(flexMitu(i, 16)) = 0 Then
                Normal_hinban = Trim(flexMitu(i, 3)) '2016.07.26
            End If
            '最終行にLogを書き込む
            If CIntSafty(flexMitu(i, 20)) = 1 Then
                ' The log row is created with the marker RecNo 99999 and filled by an UPDATE keyed
                ' on that marker, which finally sets RecNo to the grid row index. Any other row
                ' still holding 99999 would be overwritten as well.
                gcmd.CommandText = "INSERT INTO tblMituLog (RecNo) values(" + CStr(99999) + ")"
                gcmd.ExecuteNonQuery()
                gcmd.CommandText = "UPDATE tblMituLog SET KanriNo='" + Replace(L_W.KanriNo, "'", "''") + "'"
                gcmd.CommandText = gcmd.CommandText + " ,Keitou='" + Replace(Trim(flexMitu(i, 2)), "'", "''") + "'"
                gcmd.CommandText = gcmd.CommandText + " ,Hinban='" & Replace(Normal_hinban, "'", "''") & "'"
                gcmd.CommandText = gcmd.CommandText + " ,HinbanB='" + Replace(Trim(flexMitu(i, 3)), "'", "''") + "'"
                gcmd.CommandText = gcmd.CommandText + " ,HinName='" + Replace(Trim(flexMitu(i, 4)), "'", "''") + "'"
                gcmd.CommandText = gcmd.CommandText + " ,Daisu=" & CStr(CIntSafty(flexMitu(i, 6)))
                ' The date is turned into text with CStr, so the stored value follows the current
                ' culture's date format.
                gcmd.CommandText = gcmd.CommandText + " ,syuuseibi='" & CStr(MituDate) & "'"
                gcmd.CommandText = gcmd.CommandText + " ,RecNo=" & CStr(i)
                gcmd.CommandText = gcmd.CommandText & " WHERE RecNo=99999"
                gcmd.ExecuteNonQuery()
            End If
        Next

        ' The form closes only when every step succeeded. On an error it stays open, and
        ' statements already executed are rolled back.
        trnSave.Commit()
        ' Clearing both references after the commit leaves the shared gcmd without a finished
        ' transaction for later commands.
        trnSave = Nothing
        gcmd.Transaction = Nothing
        Me.Close()

        On Error GoTo 0
        Exit Sub

Err_Renamed:
        ' trnSave is still Nothing when the error came before or during BeginTransaction, and then
        ' there is nothing to roll back. Grid cells changed during the save keep their new values.
        If Not trnSave Is Nothing Then
            trnSave.Rollback()
            gcmd.Transaction = Nothing
        End If
        ' The form stays open after the message, showing the error number and text, so the user
        ' can correct the grid and register again.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        str = "cmdRegist_Click ERR=" & Format(Err.Number) & vbCrLf & ErrorToString(Err.Number)
        MsgBox(str, MsgBoxStyle.Exclamation, My.Application.Info.Title)
        On Error GoTo 0

    End Sub
End Class
