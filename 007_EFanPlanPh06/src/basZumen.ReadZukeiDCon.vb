' Loads a figure's connection terminals into zukeiWork.ConPointWork and sets its per-face terminal
' counts. Stored terminals from tblZukeDCon are used first, placed by SubNo. The terminals are
' rebuilt instead from a parts master chosen by intType and searched by strHinban when the stored
' rows do not start at SubNo 1, or when their number differs from the sum of the right, left, down
' and up counts. Type 33 is always rebuilt. Stored rows are read through a local command on
' gcnDatabase. Master rows are read through the shared gcmdMst and gdbRDMst, and each reader is
' closed before another one is opened.
Option Strict Off
Option Explicit On

Imports EFanPlanPh06.basCommon

Partial Module basZumen

    '=========================================================
    '機能      :図形の接続端子情報を読込む
    '          :
    '          :
    '返り値    :無し
    '機能説明  :
    '          :
    '          :
    '          :
    '備考      :
    '          :
    '更新履歴  :
    '          :
    '=========================================================
    Public Sub ReadZukeiDCon(ByVal intPos As Short, ByRef zukeiWork As Zukei)
        ' The command is bound to gcnDatabase, which must already be open because ExecuteReader is
        ' called without opening it.
        Dim Cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Cmd.Connection = gcnDatabase

        Dim Rd As OleDb.OleDbDataReader

        Dim i As Short = 0 'forカウンタ
        Dim intCntAll As Short
        Dim intCnt_R As Short '右面カウンタ
        Dim intCnt_L As Short '左面カウンタ
        Dim intCnt_D As Short '下面カウンタ
        Dim intCnt_U As Short '上面カウンタ
        Dim intSyu As Short '種類番号

        Dim intCnt As Short 'カウンタ
        Dim strStr As String
        Dim strWork() As String
        Dim bytCnt As Short
        Dim bytWork As Short
        Dim data As Single
        Dim intWork As Short
        Dim strWord As String
        Dim intWork2 As Short

        ' Clears slots 0 to 19 so values from an earlier figure cannot remain. Only Face, Syu and
        ' Dsize are cleared. DsizeH and DsizeW are written only in the type 62 branch.
        For i = 0 To 19
            zukeiWork.ConPointWork(i).Face = ""
            zukeiWork.ConPointWork(i).Syu = ""
            zukeiWork.ConPointWork(i).Dsize = 0
        Next
        '3.1 端子接続のデータ(tblZukeDCon)(固定端子)
        '各端子の情報

        intCntAll = 0
        ' bytWork acts as a flag. 0 means the stored rows are kept, and 1 means the terminals are
        ' rebuilt from the master below.
        bytWork = 0

        '1のテーブルデータかチェック
        Cmd.CommandText = "select * from tblZukeDCon WHERE ZukeiID = " & intPos & " ORDER BY SubNo"
        Rd = Cmd.ExecuteReader

        ' Only the first row is examined. Because the rows are ordered by SubNo, it has the lowest
        ' SubNo. If that is not 1 (for example 2), the stored data is not used. If there are no
        ' rows at all, the flag stays 0.
        While Rd.Read
            i = Rd.Item("SubNo")
            If i <> 1 Then bytWork = 1
            Exit While
        End While
        ' The reader must be closed before the same connection can open the second reader below.
        Rd.Close()

        If bytWork = 0 Then
            Cmd.CommandText = "select * from tblZukeDCon WHERE ZukeiID = " & intPos & " ORDER BY SubNo"

            i = -1
            Rd = Cmd.ExecuteReader

            While Rd.Read

                If bytWork = 1 Then
                    i = i + 1
                Else
                    ' SubNo n goes to slot n-1, so SubNo 3 fills slot 2. A gap in SubNo leaves the
                    ' matching slot as cleared above.
                    i = Rd.Item("SubNo") - 1
                End If

                zukeiWork.ConPointWork(i).Face = Rd.Item("Face")
                zukeiWork.ConPointWork(i).Syu = Rd.Item("Syu")
                zukeiWork.ConPointWork(i).Dsize = Rd.Item("Dsize")
                ' intCntAll counts the stored rows for the consistency check that follows.
                intCntAll = intCntAll + 1
            End While

            Rd.Close()
        End If


        ' intFaceCnt_C is not part of this sum. Example: R=2, L=1, D=0, U=0 gives 3, so 4 stored
        ' rows force a rebuild. If there are no rows and all four counts are 0, a figure of any
        ' type other than 33 keeps its empty terminal list.
        intCnt = zukeiWork.intFaceCnt_R + zukeiWork.intFaceCnt_L + zukeiWork.intFaceCnt_D + zukeiWork.intFaceCnt_U
        If intCnt <> intCntAll Then bytWork = 1

        intSyu = zukeiWork.intType

        ' For these types, the part number is taken from the eighth comma-separated field of
        ' strStrings, index 7. This must happen before the master lookups below, since they search
        ' by strHinban. An empty strHinban is left empty. Fewer than eight fields leave it unchanged.
        If intSyu = 33 Or intSyu = 32 Or intSyu = 54 Then
            intCnt = 0
            ReDim strWork(-1)
            strWord = ""
            ' intCnt takes the value returned by SplitStringByDelimiter, and the next test treats
            ' it as the number of fields placed in strWork.
            intCnt = SplitStringByDelimiter(zukeiWork.strStrings, strWork, ",")
            If intCnt > 7 Then
                strWord = strWork(7)
                If zukeiWork.strHinban <> "" Then
                    If zukeiWork.strHinban <> strWord Then
                        zukeiWork.strHinban = strWord
                    End If
                End If
            End If
        End If

        intSyu = zukeiWork.intType

        ' Type 33 is always rebuilt from tbl_chamber, whatever tblZukeDCon holds.
        If intSyu = 33 Then
            bytWork = 1
        End If


        If bytWork = 1 Then

            ' The four counts restart at 0 so the increments below count only the rebuilt
            ' terminals. intFaceCnt_C is not reset. ConPointWork is not cleared again, so any slot
            ' loaded from tblZukeDCon that a branch does not overwrite keeps its stored values.
            zukeiWork.intFaceCnt_R = 0
            zukeiWork.intFaceCnt_L = 0
            zukeiWork.intFaceCnt_D = 0
            zukeiWork.intFaceCnt_U = 0


            Select Case zukeiWork.intType

                Case 27, 28

                    intWork = 0
                    intWork2 = 0


                    ' Types 27 and 28 take no master lookup here. ConPointSet receives the part
                    ' number, five lngValue fields, two zeroed work values, all five face counts,
                    ' the terminal array and the figure itself. Nothing else in this branch sets
                    ' terminals or counts.
                    ConPointSet(2, zukeiWork.strHinban, zukeiWork.lngValue7, zukeiWork.lngValue5, zukeiWork.lngValue4, zukeiWork.lngValue3, zukeiWork.lngValue8, intWork, intWork2, zukeiWork.intFaceCnt_R, zukeiWork.intFaceCnt_L, zukeiWork.intFaceCnt_D, zukeiWork.intFaceCnt_U, zukeiWork.intFaceCnt_C, zukeiWork.ConPointWork, zukeiWork)

                Case 31, 36, 37, 38, 39, 40, 41

                    ' Doubling each single quote keeps a part number that contains ' inside one
                    ' SQL string literal. The other master queries below do the same.
                    gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(zukeiWork.strHinban, "'", "''") & "' Order by Hinban_GR"
                    gdbRDMst = gcmdMst.ExecuteReader

                    ' Only the first matching row is used. If there is no row, or duct is null, no
                    ' terminal is added and L stays 0. For these types the grille duct value is
                    ' stored unscaled, unlike the chamber, filter unit, reducer and damper sizes.
                    While gdbRDMst.Read

                        If IsDBNull(gdbRDMst.Item("duct")) = False Then
                            i = 0
                            zukeiWork.ConPointWork(i).Face = "L"

                            Select Case zukeiWork.intType
                                Case 31, 37, 39, 41
                                    zukeiWork.ConPointWork(i).Syu = "RA"

                                Case 36, 38, 40
                                    zukeiWork.ConPointWork(i).Syu = "SA"
                            End Select

                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct")

                            zukeiWork.intFaceCnt_L = zukeiWork.intFaceCnt_L + 1

                            i = i + 1
                        End If

                        Exit While
                    End While

                    ' The shared reader is closed here so gcmdMst's connection can open another
                    ' reader later.
                    gdbRDMst.Close()

                Case 32

                    ' Slot 0 gets duct on the left. Each non-null duct1 to duct3 then takes the
                    ' next slot on the right. Example: duct, duct1 and duct2 set and duct3 null
                    ' gives slot 0 L, slots 1 and 2 R, with L=1 and R=2. Syu is not written, so it
                    ' stays as cleared or as loaded.
                    gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Replace(zukeiWork.strHinban, "'", "''") & "' Order by PN_branchY"
                    gdbRDMst = gcmdMst.ExecuteReader

                    While gdbRDMst.Read
                        If IsDBNull(gdbRDMst.Item("duct")) = False Then
                            i = 0
                            zukeiWork.ConPointWork(i).Face = "L"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct")
                            zukeiWork.intFaceCnt_L = zukeiWork.intFaceCnt_L + 1
                            i = i + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("duct1")) = False Then
                            zukeiWork.ConPointWork(i).Face = "R"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct1")
                            zukeiWork.intFaceCnt_R = zukeiWork.intFaceCnt_R + 1
                            i = i + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("duct2")) = False Then
                            zukeiWork.ConPointWork(i).Face = "R"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct2")
                            zukeiWork.intFaceCnt_R = zukeiWork.intFaceCnt_R + 1
                            i = i + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("duct3")) = False Then
                            zukeiWork.ConPointWork(i).Face = "R"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct3")
                            zukeiWork.intFaceCnt_R = zukeiWork.intFaceCnt_R + 1
                            i = i + 1
                        End If

                        Exit While
                    End While

                    gdbRDMst.Close()

                Case 54
                    ' Reads the same table as type 32 but only duct1 and duct2, so there are at
                    ' most two right-side terminals.
                    gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Replace(zukeiWork.strHinban, "'", "''") & "' Order by PN_branchY"
                    gdbRDMst = gcmdMst.ExecuteReader

                    While gdbRDMst.Read
                        If IsDBNull(gdbRDMst.Item("duct")) = False Then
                            i = 0
                            zukeiWork.ConPointWork(i).Face = "L"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct")
                            zukeiWork.intFaceCnt_L = zukeiWork.intFaceCnt_L + 1
                            i = i + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("duct1")) = False Then
                            zukeiWork.ConPointWork(i).Face = "R"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct1")
                            zukeiWork.intFaceCnt_R = zukeiWork.intFaceCnt_R + 1
                            i = i + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("duct2")) = False Then
                            zukeiWork.ConPointWork(i).Face = "R"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct2")
                            zukeiWork.intFaceCnt_R = zukeiWork.intFaceCnt_R + 1
                            i = i + 1
                        End If

                        Exit While
                    End While

                    gdbRDMst.Close()

                Case 33

                    ' Chamber layout: slot 0 is the inlet on the left, and the outlets fill slots
                    ' 1 upward. The face counts and faces are then adjusted by outlet count and by
                    ' Shape.
                    gcmdMst.CommandText = "select * from tbl_chamber WHERE PN_chamber='" & Replace(zukeiWork.strHinban, "'", "''") & "' Order by PN_chamber"
                    gdbRDMst = gcmdMst.ExecuteReader

                    While gdbRDMst.Read

                        If IsDBNull(gdbRDMst.Item("duct")) = False Then
                            i = 0
                            zukeiWork.ConPointWork(i).Face = "L"
                            ' The chamber duct value is multiplied by 1000, so a stored 0.2
                            ' becomes Dsize 200.
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct") * 1000
                            zukeiWork.intFaceCnt_L = zukeiWork.intFaceCnt_L + 1
                            i = i + 1
                        End If

                        ' The outlet count defaults to 4 when none of the zeta pairs checked below
                        ' differs from 999.
                        zukeiWork.intFaceCnt_R = 4

                        ' A value of 999 marks an absent outlet. Pairs are tested from 7 downward,
                        ' so the highest n whose zetaSAn or zetaRAn is not 999 becomes the outlet
                        ' count. Example: pairs 7 and 6 are all 999 and zetaSA5 is 1.2, which
                        ' gives 5.
                        If gdbRDMst.Item("zetaSA7") <> 999 Or gdbRDMst.Item("zetaRA7") <> 999 Then
                            zukeiWork.intFaceCnt_R = 7
                        ElseIf gdbRDMst.Item("zetaSA6") <> 999 Or gdbRDMst.Item("zetaRA6") <> 999 Then
                            zukeiWork.intFaceCnt_R = 6
                        ElseIf gdbRDMst.Item("zetaSA5") <> 999 Or gdbRDMst.Item("zetaRA5") <> 999 Then
                            zukeiWork.intFaceCnt_R = 5
                        ElseIf gdbRDMst.Item("zetaSA4") <> 999 Or gdbRDMst.Item("zetaRA4") <> 999 Then
                            zukeiWork.intFaceCnt_R = 4
                        End If


                        ' Outlet i goes to slot i+1. The same index i is passed to GetChamberSize2
                        ' to fetch that outlet's size.
                        For i = 0 To zukeiWork.intFaceCnt_R - 1

                            ' Face layout for 7 outlets depends on Shape. Shape 41 gives 2 up, 3
                            ' right, 2 down. Shape 80 gives 3 up, 1 right, 3 down. Any other shape
                            ' gives 1 up, 5 right, 1 down.
                            If zukeiWork.intFaceCnt_R = 7 Then

                                strStr = gdbRDMst.Item("Shape").ToString

                                If CIntSafty(strStr) = 41 Then

                                    If i <= 1 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "U"
                                    ElseIf i >= 5 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "D"
                                    Else
                                        zukeiWork.ConPointWork(i + 1).Face = "R"
                                    End If

                                Else
                                    strStr = gdbRDMst.Item("Shape").ToString

                                    If CIntSafty(strStr) = 80 Then

                                        If i <= 2 Then
                                            zukeiWork.ConPointWork(i + 1).Face = "U"
                                        ElseIf i >= 4 Then
                                            zukeiWork.ConPointWork(i + 1).Face = "D"
                                        Else
                                            zukeiWork.ConPointWork(i + 1).Face = "R"
                                        End If

                                    Else

                                        If i = 0 Then
                                            zukeiWork.ConPointWork(i + 1).Face = "U"
                                        ElseIf i = 6 Then
                                            zukeiWork.ConPointWork(i + 1).Face = "D"
                                        Else
                                            zukeiWork.ConPointWork(i + 1).Face = "R"
                                        End If

                                    End If

                                End If

                            ElseIf zukeiWork.intFaceCnt_R = 6 Then

                                ' With 6 outlets, the first is up, the last is down and the 4
                                ' between are right. With 4 or 5 outlets, every outlet is right.
                                If i = 0 Then
                                    zukeiWork.ConPointWork(i + 1).Face = "U"
                                ElseIf i = 5 Then
                                    zukeiWork.ConPointWork(i + 1).Face = "D"
                                Else
                                    zukeiWork.ConPointWork(i + 1).Face = "R"
                                End If

                            Else

                                zukeiWork.ConPointWork(i + 1).Face = "R"

                            End If

                            ' GetChamberSize2's result is multiplied by 1000 in the same way as
                            ' the inlet size.
                            data = GetChamberSize2(zukeiWork.strHinban, i)
                            zukeiWork.ConPointWork(i + 1).Dsize = data * 1000

                        Next i

                        ' The counts are split to match the faces: 7 outlets become R=5, U=1, D=1.
                        ' The 6-outlet test that follows does not fire afterwards, because R is
                        ' then 5.
                        If zukeiWork.intFaceCnt_R = 7 Then

                            zukeiWork.intFaceCnt_R = 5

                            zukeiWork.intFaceCnt_U = 1
                            zukeiWork.intFaceCnt_D = 1

                        End If


                        ' 6 outlets become R=4, U=1, D=1, matching the one up and one down set in
                        ' the loop.
                        If zukeiWork.intFaceCnt_R = 6 Then

                            zukeiWork.intFaceCnt_R = 4

                            zukeiWork.intFaceCnt_U = 1
                            zukeiWork.intFaceCnt_D = 1

                        End If

                        strStr = gdbRDMst.Item("Shape").ToString
                        ' Shape 41 overrides the counts with R=3, U=2, D=2, which matches its
                        ' 7-outlet face layout.
                        If CIntSafty(strStr) = 41 Then

                            zukeiWork.intFaceCnt_R = 3

                            zukeiWork.intFaceCnt_U = 2
                            zukeiWork.intFaceCnt_D = 2

                        End If

                        strStr = gdbRDMst.Item("Shape").ToString
                        ' For the shapes listed here, slots 1 to 7 get new faces and all four
                        ' counts are replaced, whatever outlet count was found above. A slot whose
                        ' Dsize is still 0, for example because only 4 outlets were counted, takes
                        ' slot 1's size.
                        Select Case CIntSafty(strStr)
                            Case 42 To 44

                                ' Slots 1 and 2 are up, 3 and 4 right, 5 and 6 down, and 7 left.
                                ' Together with inlet slot 0, that makes L=2.
                                For i = 0 To 6
                                    If i <= 1 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "U"
                                    ElseIf i = 6 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "L"
                                    ElseIf i >= 4 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "D"
                                    Else
                                        zukeiWork.ConPointWork(i + 1).Face = "R"
                                    End If
                                    If zukeiWork.ConPointWork(i + 1).Dsize = 0 Then
                                        zukeiWork.ConPointWork(i + 1).Dsize = zukeiWork.ConPointWork(1).Dsize
                                    End If
                                Next

                                zukeiWork.intFaceCnt_R = 2
                                zukeiWork.intFaceCnt_U = 2
                                zukeiWork.intFaceCnt_D = 2
                                zukeiWork.intFaceCnt_L = 2

                            Case 45 To 47
                                ' Mirror of shapes 42 to 44: slots 1 and 2 are down and slots 5
                                ' and 6 are up.
                                For i = 0 To 6
                                    If i <= 1 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "D"
                                    ElseIf i = 6 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "L"
                                    ElseIf i >= 4 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "U"
                                    Else
                                        zukeiWork.ConPointWork(i + 1).Face = "R"
                                    End If
                                    If zukeiWork.ConPointWork(i + 1).Dsize = 0 Then
                                        zukeiWork.ConPointWork(i + 1).Dsize = zukeiWork.ConPointWork(1).Dsize
                                    End If
                                Next

                                zukeiWork.intFaceCnt_R = 2
                                zukeiWork.intFaceCnt_U = 2
                                zukeiWork.intFaceCnt_D = 2
                                zukeiWork.intFaceCnt_L = 2

                            Case 71 To 73
                                ' Slots 1 to 3 are up, slot 4 is right and slots 5 to 7 are down.
                                ' With inlet slot 0, the counts L=1, R=1, U=3, D=3 cover slots 0
                                ' to 7.
                                For i = 0 To 6
                                    If i <= 2 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "U"
                                    ElseIf i >= 4 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "D"
                                    Else
                                        zukeiWork.ConPointWork(i + 1).Face = "R"
                                    End If
                                    If zukeiWork.ConPointWork(i + 1).Dsize = 0 Then
                                        zukeiWork.ConPointWork(i + 1).Dsize = zukeiWork.ConPointWork(1).Dsize
                                    End If
                                Next

                                zukeiWork.intFaceCnt_L = 1
                                zukeiWork.intFaceCnt_R = 1
                                zukeiWork.intFaceCnt_U = 3
                                zukeiWork.intFaceCnt_D = 3

                            Case 74 To 76
                                ' Same as shapes 71 to 73 with up and down swapped.
                                For i = 0 To 6
                                    If i <= 2 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "D"
                                    ElseIf i >= 4 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "U"
                                    Else
                                        zukeiWork.ConPointWork(i + 1).Face = "R"
                                    End If
                                    If zukeiWork.ConPointWork(i + 1).Dsize = 0 Then
                                        zukeiWork.ConPointWork(i + 1).Dsize = zukeiWork.ConPointWork(1).Dsize
                                    End If
                                Next

                                zukeiWork.intFaceCnt_L = 1
                                zukeiWork.intFaceCnt_R = 1
                                zukeiWork.intFaceCnt_U = 3
                                zukeiWork.intFaceCnt_D = 3

                            Case 80
                                ' Shape 80 uses the same layout as shapes 71 to 73. This replaces
                                ' the R=5, U=1, D=1 counts set above for 7 outlets.
                                For i = 0 To 6
                                    If i <= 2 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "U"
                                    ElseIf i >= 4 Then
                                        zukeiWork.ConPointWork(i + 1).Face = "D"
                                    Else
                                        zukeiWork.ConPointWork(i + 1).Face = "R"
                                    End If
                                    If zukeiWork.ConPointWork(i + 1).Dsize = 0 Then
                                        zukeiWork.ConPointWork(i + 1).Dsize = zukeiWork.ConPointWork(1).Dsize
                                    End If
                                Next

                                zukeiWork.intFaceCnt_L = 1
                                zukeiWork.intFaceCnt_R = 1
                                zukeiWork.intFaceCnt_U = 3
                                zukeiWork.intFaceCnt_D = 3

                            ' Only the inlet and two right outlets are counted. The faces of slots
                            ' 3 and 4 are blanked, but their Dsize values stay.
                            Case 3

                                zukeiWork.intFaceCnt_L = 1
                                zukeiWork.ConPointWork(0).Face = "L"

                                zukeiWork.intFaceCnt_R = 2
                                zukeiWork.ConPointWork(1).Face = "R"
                                zukeiWork.ConPointWork(2).Face = "R"

                                zukeiWork.ConPointWork(3).Face = ""
                                zukeiWork.ConPointWork(4).Face = ""
                        End Select

                        Exit While
                    End While

                    gdbRDMst.Close()


                Case 42

                    ' The single duct size is used for both a left and a right terminal, both of
                    ' kind OA, scaled by 1000.
                    gcmdMst.CommandText = "select * from tbl_filterunit WHERE PN_filterunit='" & Replace(zukeiWork.strHinban, "'", "''") & "' Order by PN_filterunit"
                    gdbRDMst = gcmdMst.ExecuteReader

                    While gdbRDMst.Read

                        If IsDBNull(gdbRDMst.Item("duct")) = False Then

                            i = 0
                            zukeiWork.ConPointWork(i).Face = "L"
                            zukeiWork.ConPointWork(i).Syu = "OA"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct") * 1000
                            zukeiWork.intFaceCnt_L = zukeiWork.intFaceCnt_L + 1
                            i = i + 1

                            zukeiWork.ConPointWork(i).Face = "R"
                            zukeiWork.ConPointWork(i).Syu = "OA"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct") * 1000
                            zukeiWork.intFaceCnt_R = zukeiWork.intFaceCnt_R + 1
                            i = i + 1
                        End If

                        Exit While
                    End While

                    gdbRDMst.Close()

                Case 29, 30 'フード・排気フード

                    ' One left terminal with the unscaled duct size. Type 29 is marked OA and type
                    ' 30 is marked EA.
                    gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H='" & Replace(zukeiWork.strHinban, "'", "''") & "' Order by Hinban_H"
                    gdbRDMst = gcmdMst.ExecuteReader

                    While gdbRDMst.Read

                        If IsDBNull(gdbRDMst.Item("duct")) = False Then

                            i = 0
                            zukeiWork.ConPointWork(i).Face = "L"

                            Select Case zukeiWork.intType

                                Case 29
                                    zukeiWork.ConPointWork(i).Syu = "OA"
                                Case 30
                                    zukeiWork.ConPointWork(i).Syu = "EA"

                            End Select

                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct")
                            zukeiWork.intFaceCnt_L = zukeiWork.intFaceCnt_L + 1
                            i = i + 1
                        End If

                        Exit While
                    End While

                    gdbRDMst.Close()

                Case 48

                    gcmdMst.CommandText = "select * from tbl_reducer WHERE PN_reducer='" & Replace(zukeiWork.strHinban, "'", "''") & "' Order by PN_reducer"
                    gdbRDMst = gcmdMst.ExecuteReader

                    While gdbRDMst.Read

                        ' i is reset before both checks, so when duct1 is null, duct2 lands in
                        ' slot 0 as the only terminal.
                        i = 0
                        If IsDBNull(gdbRDMst.Item("duct1")) = False Then

                            zukeiWork.ConPointWork(i).Face = "L"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct1") * 1000
                            zukeiWork.intFaceCnt_L = zukeiWork.intFaceCnt_L + 1
                            i = i + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("duct2")) = False Then
                            zukeiWork.ConPointWork(i).Face = "R"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct2") * 1000
                            zukeiWork.intFaceCnt_R = zukeiWork.intFaceCnt_R + 1
                            i = i + 1
                        End If

                        Exit While
                    End While

                    gdbRDMst.Close()

                Case 34, 35

                    ' No master lookup: a single left terminal is created with Dsize 999.
                    i = 0
                    zukeiWork.ConPointWork(i).Face = "L"

                    zukeiWork.ConPointWork(i).Dsize = 999
                    zukeiWork.intFaceCnt_L = zukeiWork.intFaceCnt_L + 1
                    i = i + 1

                Case 62

                    ' Two terminals, left and right, each with Dsize 999 and DsizeH and DsizeW set
                    ' to 0.
                    i = 0
                    zukeiWork.ConPointWork(i).Face = "L"

                    zukeiWork.ConPointWork(i).Dsize = 999
                    zukeiWork.ConPointWork(i).DsizeH = 0
                    zukeiWork.ConPointWork(i).DsizeW = 0
                    zukeiWork.intFaceCnt_L = zukeiWork.intFaceCnt_L + 1
                    i = i + 1

                    zukeiWork.ConPointWork(i).Face = "R"

                    zukeiWork.ConPointWork(i).Dsize = 999
                    zukeiWork.ConPointWork(i).DsizeH = 0
                    zukeiWork.ConPointWork(i).DsizeW = 0
                    zukeiWork.intFaceCnt_R = zukeiWork.intFaceCnt_R + 1
                    i = i + 1

                Case 49
                    ' The tbl_Tugite row is found through its PN_Damper column. Its unscaled duct
                    ' size is used for both a left and a right terminal.
                    gcmdMst.CommandText = "select * from tbl_Tugite WHERE PN_Damper='" & Replace(zukeiWork.strHinban, "'", "''") & "' Order by PN_Damper"
                    gdbRDMst = gcmdMst.ExecuteReader

                    While gdbRDMst.Read
                        If IsDBNull(gdbRDMst.Item("duct")) = False Then
                            i = 0
                            zukeiWork.ConPointWork(i).Face = "L"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct")
                            zukeiWork.intFaceCnt_L = zukeiWork.intFaceCnt_L + 1

                            i = i + 1
                            zukeiWork.ConPointWork(i).Face = "R"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct")
                            zukeiWork.intFaceCnt_R = zukeiWork.intFaceCnt_R + 1
                            i = i + 1
                        End If

                        Exit While
                    End While

                    gdbRDMst.Close()

                Case 50

                    ' The tbl_damper row is found through its PN_Tugite column. Its duct size,
                    ' scaled by 1000, is used for both a left and a right terminal.
                    gcmdMst.CommandText = "select * from tbl_damper WHERE PN_Tugite='" & Replace(zukeiWork.strHinban, "'", "''") & "' Order by PN_Tugite"
                    gdbRDMst = gcmdMst.ExecuteReader

                    While gdbRDMst.Read

                        If IsDBNull(gdbRDMst.Item("duct")) = False Then

                            i = 0
                            zukeiWork.ConPointWork(i).Face = "L"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct") * 1000
                            zukeiWork.intFaceCnt_L = zukeiWork.intFaceCnt_L + 1
                            i = i + 1

                            zukeiWork.ConPointWork(i).Face = "R"
                            zukeiWork.ConPointWork(i).Dsize = gdbRDMst.Item("duct") * 1000
                            zukeiWork.intFaceCnt_R = zukeiWork.intFaceCnt_R + 1
                            i = i + 1

                        End If

                        Exit While
                    End While

                    gdbRDMst.Close()

            End Select

        End If
    End Sub

End Module
