' Moves the user-added parts of the plan's part table into place. Parts in rooms below 300 with a
' type code from 31 to 98 are renumbered to codes above 100, following any such codes the room
' already uses. Parts in rooms 400 and up are copied into tblEstimateNew as "その他部材" lines and then
' deleted from the part table. Each pass first loads its query result into a throwaway
' DataGridView, which lets the shared reader gdbRD close before the per-row UPDATE, INSERT and
' DELETE commands run through gcmd. Plan numbers below 50 use tblBuzai; all others use tblBuzaiK.
Partial Module basSetData
    Public Sub DataChg_AddBuzai(ByVal intPlanNo As Short)
        '追加部材 設備ID 101～
        '711B,P-VK2Eの設計部材部分タイプコードを変更
        'tblBuzaiの追加部材を移し変える
        '(tblEstimate_tblBuzai に存在しない品番のtblBuzaiの設計部材を設定されてないものは追加部材とする)

        Dim db7_grid As New DataGridView
        Dim i, RoomID, Syu, Syu2, intAddSyu, i7, i7_old, iB, iB_old, room, syu_room, Groop, Groop_old, SeqNumber, SeqNumber_old, LL, SyuAdd As Short
        Dim ii, rtn, syu_old, room_old As Short
        Dim ductNo As Long
        Dim Hinban, HinName, strAddPN As String
        Dim Floor, RoomName As String
        Dim Kigou, Floor7, RoomName7, Hinban7, KoujiNo7, KoujiName7, SyokenNo7, SyokenName7, Kyojyu7, Juchu7 As String
        'ﾃﾞｰﾀ受け渡し変数
        Dim BaseName, SetTable, strSQL, Hinban_P, Syu_Row, MsgRtn, SetTableName As String
        Dim Daisu As Single

        intAddSyu = 0
        SetTableName = ""
        '設定表のﾃｰﾌﾞﾙ
        If intPlanNo < 50 Then
            SetTableName = "tblBuzai"
        Else
            SetTableName = "tblBuzaiK"
        End If

        'tblBuzaiから追加部材を抽出し、システム部材より後ろに設定する。
        gcmd.CommandText = "SELECT * FROM " & SetTableName & " WHERE RoomID < 300 AND Syu >= 31 AND Syu < 99 ORDER BY RoomID,Syu"
        gdbRD = gcmd.ExecuteReader
        db7_grid.ColumnCount = 0
        db7_grid.Rows.Clear()
        ' The grid keeps every field as a string, in table column order. Later steps read columns
        ' 0–2 as RoomID, Syu and HinbanB, and the second pass reads columns 2–5 as part number,
        ' name, count and unit price.
        For i = 0 To gdbRD.FieldCount - 1
            db7_grid.Columns.Add("Column" & i + 1, gdbRD.GetName(i))
        Next i
        i7 = 0

        Do While gdbRD.Read
            db7_grid.Rows.Add()

            For i = 0 To gdbRD.FieldCount - 1
                db7_grid(i, i7).Value = gdbRD(i).ToString
            Next
            i7 = i7 + 1
        Loop
        gdbRD.Close()

        SyuAdd = 101
        RoomID = 0
        i7_old = 0

        For i7 = 0 To db7_grid.RowCount - 1
            RoomID = CIntSafty(db7_grid(0, i7).Value)
            If RoomID = 0 Then
            Else
                ' i7_old holds the previous RoomID. On the first part of each room, the code finds
                ' the highest Syu above 100 the room already uses; the rows come ordered by Syu,
                ' so the last one read is the highest. Numbering continues after that value, or
                ' starts at 101 if there is none. Example: a room already holding 101 and 102
                ' gives 103 to this part and 104 to its next part.
                If RoomID <> i7_old Then
                    gcmd.CommandText = "SELECT * FROM " & SetTableName & " WHERE RoomID =" & CStr(RoomID) & " AND Syu > 100 ORDER BY RoomID,Syu"
                    gdbRD = gcmd.ExecuteReader
                    If gdbRD.HasRows = False Then
                        SyuAdd = 101
                    Else
                        Do While gdbRD.Read
                            Syu_Row = gdbRD("Syu").ToString
                            SyuAdd = CIntSafty(Syu_Row)
                        Loop
                        SyuAdd = SyuAdd + 1
                    End If
                    gdbRD.Close()
                End If

                ' HinbanB is passed as a parameter. Together with RoomID and the old Syu, it picks
                ' the row to renumber.
                CreateCommand(gcmd, "UPDATE " & SetTableName & " SET Syu=" & SyuAdd & " WHERE RoomID=" & RoomID & " AND HinbanB=? AND Syu=" & CIntSafty(db7_grid(1, i7).Value), Trim(db7_grid(2, i7).Value)).ExecuteNonQuery()

                SyuAdd = SyuAdd + 1
                i7_old = RoomID

            End If

        Next i7

        gcmd.CommandText = "SELECT * FROM " & SetTableName & " WHERE RoomID >= 400 ORDER BY RoomID,Syu"
        gdbRD = gcmd.ExecuteReader
        db7_grid.ColumnCount = 0
        db7_grid.Rows.Clear()
        For i = 0 To gdbRD.FieldCount - 1
            db7_grid.Columns.Add("Column" & i + 1, gdbRD.GetName(i))
        Next i
        i7 = 0

        Do While gdbRD.Read
            db7_grid.Rows.Add()

            For i = 0 To gdbRD.FieldCount - 1
                db7_grid(i, i7).Value = gdbRD(i).ToString
            Next
            i7 = i7 + 1
        Loop
        gdbRD.Close()

        'tblBuzaiから設計外追加部材を抽出し、設計部材シートへ入力する。

        SyuAdd = 101
        SetTable = "tblEstimateNew"

        '見積データのソート順　Groop,SeqNumber　が最大のものを選択する
        '追加部材の情報を見積データへ転記する
        Groop = 0
        ' Groop and SeqNumber take the values of the last estimate row in Groop,Syu order, and
        ' stay 0 when the table is empty.
        SeqNumber = 0
        Floor = ""
        RoomName = ""
        gcmd.CommandText = "SELECT * FROM " & SetTable & " ORDER BY Groop,Syu"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read
                Syu_Row = gdbRD("Groop").ToString
                Groop = CIntSafty(Syu_Row)

                Syu_Row = gdbRD("SeqNumber").ToString
                SeqNumber = CIntSafty(Syu_Row)
            Loop
        End If
        gdbRD.Close()

        For i7 = 0 To db7_grid.RowCount - 1
            RoomID = CIntSafty(db7_grid(0, i7).Value)
            If RoomID = 0 Then
            Else
                ' i7_old still holds a RoomID below 300 from the first pass, so the first part
                ' here always opens a new group. Each new room takes the next Groop and skips one
                ' SeqNumber. Example: starting from Groop 4 and SeqNumber 12, room 400's two parts
                ' become (5,13) and (5,14), and room 401's first part becomes (6,16).
                If RoomID <> i7_old Then
                    Groop = Groop + 1
                    SeqNumber = SeqNumber + 1
                    gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate  WHERE GroupNo=" & L_W.PlanGroupNo & " AND IPflg=" & CIntSafty(db7_grid(0, i7).Value) & " ORDER BY GroupNo,IPflg"
                    gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                    ' When tblHinAddEstimate has no row for the room, Floor and RoomName keep the
                    ' previous room's values, or stay empty for the first room.
                    If gdbRDMstHinAuto.HasRows = False Then
                    Else
                        Do While gdbRDMstHinAuto.Read
                            Floor = Trim(gdbRDMstHinAuto("Floor").ToString)
                            RoomName = Trim(gdbRDMstHinAuto("RoomName").ToString)
                            Exit Do
                        Loop
                    End If
                    gdbRDMstHinAuto.Close()
                End If

                ' The row is inserted with only its keys, and the UPDATE then finds it by the same
                ' Groop and SeqNumber to fill it. Kingaku is count × unit price, and every such
                ' line gets Syu 101.
                gcmd.CommandText = "INSERT INTO " & SetTable & " (Groop,SeqNumber) values(" & Groop & "," & SeqNumber & ")"
                gcmd.ExecuteNonQuery()

                CreateCommand(gcmd, "UPDATE " & SetTable & " SET BaseName='その他部材' , Floor=? , RoomName=? , " _
                    & "Hinban=? , HinName=? , " _
                    & "Daisu=" & CIntSafty(db7_grid(4, i7).Value) & " , Tanka=" & CLngSafty(db7_grid(5, i7).Value) & " , " _
                    & "Kingaku=" & CIntSafty(db7_grid(4, i7).Value) * CLngSafty(db7_grid(5, i7).Value) & " , Syu=" & SyuAdd _
                    & " WHERE Groop=" & Groop & " AND SeqNumber=" & SeqNumber,
                    Floor, RoomName, Trim(db7_grid(2, i7).Value), Trim(db7_grid(3, i7).Value)).ExecuteNonQuery()

                'tblBuzaiから削除
                CreateCommand(gcmd, "DELETE from " & SetTableName & " WHERE RoomID=" & RoomID & " AND HinbanB=? AND Syu=" & CIntSafty(db7_grid(1, i7).Value), Trim(db7_grid(2, i7).Value)).ExecuteNonQuery()

                SeqNumber = SeqNumber + 1

                i7_old = RoomID
            End If
        Next i7

    End Sub

End Module
