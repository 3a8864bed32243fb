' Builds a grid of branch connections from the part and point tables, labels each run of rows that
' share a part ID with a product number and device counts, and saves the grid to tblDevD.
' SetBunpai fills the grid in two passes. The first pass appends rows for C, B and T parts, then
' for the D or V points of each air system. The second pass walks the rows in groups of equal
' BuzaiID and looks up the product number in frmMain.flexBuzai and per-duct counts in tbl_Dev. It
' then calls UpdateDevData, which empties tblDevD and writes one record per grid row; both
' routines share the module-level commands gcmd and gcmdMst and their readers, so each reader is
' closed before its command runs again.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid

Partial Module basSetDuctSheet

    ''==========================================================
    '' <概要>分岐配管データの設定</summary>
    ''==========================================================
    Public Sub SetBunpai(ByRef objTarget As C1FlexGrid)
        Dim r As Short
        ' Holds the BuzaiID of every C, B or T part, in BuzaiID order.
        Dim dblTanmatuD() As Short
        Dim intTermDMax As Short
        Dim i As Short
        Dim j As Short
        Dim dblID As Short
        Dim ii As Short
        Dim kk As Short
        Dim strHin As String
        Dim sngTempDuct(10) As Single
        Dim intTempDMax(10) As Short
        Dim stcRec As String
        Dim ud As Short

        ' A VB upper bound is inclusive, so this gives gintTanmatuMax*4+1 slots, indexed 0 to
        ' gintTanmatuMax*4.
        ReDim dblTanmatuD(gintTanmatuMax * 4)

        intTermDMax = 0
        For i = 0 To gintTanmatuMax * 4
            dblTanmatuD(i) = 0
        Next i

        ''==========================================================
        '' 1.GridをDimensionChKデータで埋める 
        ''==========================================================
        With objTarget
            ' Leaves only the header row. The columns are 0 BuzaiID, 1 product number, 2 group
            ' size, 3 summed count, 4 AiteBuzaiID, 5 per-row count and 6 Dsize; UpdateDevData
            ' saves 2, 3 and 5 as DevMax, DevCal and Dev.
            .Cols.Count = 7
            .Rows.Count = 1
            ' ii is the next grid row to fill. It starts at 1 to keep row 0 as the header, and
            ' each append raises Rows.Count before writing, so ii always lands on the newly added
            ' row.
            ii = 1
            gcmd.CommandText = "select * from tblBuzaiD WHERE Kigou='C' or Kigou='B' or Kigou='T' Order by BuzaiID"
            gdbRD = gcmd.ExecuteReader
            intTermDMax = 0
            While gdbRD.Read
                dblTanmatuD(intTermDMax) = gdbRD("BuzaiID")
                intTermDMax = intTermDMax + 1
            End While
            gdbRD.Close()

            r = 0
            dblID = 0
            For i = 0 To intTermDMax - 1
                ' SubNo>1 skips the first point of each part. Rows for one BuzaiID come back
                ' together, and the grouping pass below depends on equal IDs being adjacent.
                gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & dblTanmatuD(i) & " AND SubNo>1 " & "Order by BuzaiID,SubNo"
                gdbRD = gcmd.ExecuteReader
                While gdbRD.Read
                    .Rows.Count = .Rows.Count + 1
                    .Item(ii, 0) = gdbRD("BuzaiID")
                    .Item(ii, 1) = ""
                    .Item(ii, 2) = 0
                    .Item(ii, 3) = 0
                    .Item(ii, 4) = gdbRD("AiteBuzaiID")
                    .Item(ii, 5) = 0
                    .Item(ii, 6) = gdbRD("Dsize")

                    ii = ii + 1
                End While
                gdbRD.Close()
            Next i

            ''''''''''''''''''''''''''
            ''逆へ向かって055/11/16
            ''''''''''''''''''''''''''
            ''-----------------------------------------------------
            ''UPDATE  2012/02/28  SYASYU TUIKA
            ''   UPDATE START
            ''----------- RA追加
            gcmd.CommandText = "select * from tblPointD WHERE ( Kigou='D' or Kigou='V' ) AND SR='RA' Order by BuzaiID,SubNo"
            ' This pass only counts the RA points; the same CommandText is executed again below to
            ' copy them.
            gdbRD = gcmd.ExecuteReader
            intTermDMax = 0
            While gdbRD.Read
                intTermDMax = intTermDMax + 1
            End While
            gdbRD.Close()

            ' A system adds rows only when it has at least two D/V points, so a lone RA point adds
            ' nothing.
            If intTermDMax > 1 Then
                gdbRD = gcmd.ExecuteReader
                intTermDMax = 0
                While gdbRD.Read
                    .Rows.Count = .Rows.Count + 1
                    .Item(ii, 0) = gdbRD("BuzaiID")
                    .Item(ii, 1) = ""
                    .Item(ii, 2) = 0
                    .Item(ii, 3) = 0
                    .Item(ii, 4) = gdbRD("AiteBuzaiID")
                    .Item(ii, 5) = 0
                    .Item(ii, 6) = gdbRD("Dsize")
                    ii = ii + 1
                End While
                gdbRD.Close()
            End If

            '----------- SA追加
            gcmd.CommandText = "select * from tblPointD WHERE ( Kigou='D' or Kigou='V' ) AND SR='SA' Order by BuzaiID,SubNo"
            ' SA, OA and EA use the same count-then-copy pattern as RA.
            gdbRD = gcmd.ExecuteReader
            intTermDMax = 0
            While gdbRD.Read
                intTermDMax = intTermDMax + 1
            End While
            gdbRD.Close()

            If intTermDMax > 1 Then
                gdbRD = gcmd.ExecuteReader
                intTermDMax = 0
                While gdbRD.Read
                    .Rows.Count = .Rows.Count + 1
                    .Item(ii, 0) = gdbRD("BuzaiID")
                    .Item(ii, 1) = ""
                    .Item(ii, 2) = 0
                    .Item(ii, 3) = 0
                    .Item(ii, 4) = gdbRD("AiteBuzaiID")
                    .Item(ii, 5) = 0
                    .Item(ii, 6) = gdbRD("Dsize")
                    ii = ii + 1
                End While
                gdbRD.Close()
            End If

            '----------- OA追加
            gcmd.CommandText = "select * from tblPointD WHERE ( Kigou='D' or Kigou='V' ) AND SR='OA' Order by BuzaiID,SubNo"
            gdbRD = gcmd.ExecuteReader
            intTermDMax = 0
            While gdbRD.Read
                intTermDMax = intTermDMax + 1
            End While
            gdbRD.Close()

            If intTermDMax > 1 Then
                gdbRD = gcmd.ExecuteReader
                intTermDMax = 0
                While gdbRD.Read
                    .Rows.Count = .Rows.Count + 1
                    .Item(ii, 0) = gdbRD("BuzaiID")
                    .Item(ii, 1) = ""
                    .Item(ii, 2) = 0
                    .Item(ii, 3) = 0
                    .Item(ii, 4) = gdbRD("AiteBuzaiID")
                    .Item(ii, 5) = 0
                    .Item(ii, 6) = gdbRD("Dsize")
                    ii = ii + 1
                End While
                gdbRD.Close()
            End If

            '----------- EA追加
            gcmd.CommandText = "select * from tblPointD WHERE ( Kigou='D' or Kigou='V' ) AND SR='EA' Order by BuzaiID,SubNo"
            gdbRD = gcmd.ExecuteReader
            intTermDMax = 0
            While gdbRD.Read
                intTermDMax = intTermDMax + 1
            End While
            gdbRD.Close()

            If intTermDMax > 1 Then
                gdbRD = gcmd.ExecuteReader
                intTermDMax = 0
                While gdbRD.Read
                    .Rows.Count = .Rows.Count + 1
                    .Item(ii, 0) = gdbRD("BuzaiID")
                    .Item(ii, 1) = ""
                    .Item(ii, 2) = 0
                    .Item(ii, 3) = 0
                    .Item(ii, 4) = gdbRD("AiteBuzaiID")
                    .Item(ii, 5) = 0
                    .Item(ii, 6) = gdbRD("Dsize")
                    ii = ii + 1
                End While
                gdbRD.Close()
            End If
            '-------------- UPDATE END ----------------------------------------
        End With

        ''==========================================================
        '' 2. ID No.の一致したものの品番を入れる
        ''    引用できるまではループ
        ''==========================================================
        strHin = ""
        ' i is the first row of the current group. r counts that group's rows, and j ends on the
        ' group's last row when the group runs to the end of the grid, or else on the first row of
        ' the next group.
        i = 1
        j = 1
        Do
            r = 1
            ' With only the header row, r stays 1 and the exit test below ends the loop at once
            ' (1+1 > 0).
            If objTarget.Rows.Count > 1 Then
                dblID = objTarget.Item(i, 0)
                For kk = i + 1 To objTarget.Rows.Count - 1
                    If objTarget.Item(kk, 0) = dblID Then
                        j = kk
                        r = r + 1
                    Else
                        j = kk
                        Exit For
                    End If
                Next
            End If

            If objTarget.Rows.Count > 1 Then
                dblID = objTarget.Item(i, 0)

                strHin = ""
                ' Searches column 2 of flexBuzai from row 1 for the whole ID text, without case
                ' sensitivity and without wrapping; -1 means not found.
                ud = frmMain.flexBuzai.FindRow(CStr(dblID), 1, 2, False, True, False)
                If ud <> -1 Then
                    ' strHin is reset per group. When the part is not found in flexBuzai, the
                    ' group has an empty product number.
                    strHin = frmMain.flexBuzai(ud, 3)
                End If

                ' intDanType stays 0 when the part is not found or no symbol entry matches.
                Dim intTense As Short = 0           ''== UPDATE 2012/02/23
                Dim intDanType As Short = 0         ''== UPDATE 2012/02/23
                ''
                Dim str() As String

                If ud <> -1 Then
                    ' Reads column 2 of the matched row, the same column FindRow searched.
                    intTense = frmMain.flexBuzai(ud, 2)

                    ''=== 管種　7:SGP　8:SGPV
                    ReDim str(-1)
                    ' Each Strings value of these symbol rows is a comma-separated list split into
                    ' str.
                    gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0 AND ZukeiType='" & "zktSymbolTYKan" & "'"
                    gdbRD = gcmd.ExecuteReader
                    While gdbRD.Read
                        Dim StingList As String = gdbRD("Strings")
                        Dim Comma As String = ","
                        Dim lngListCnt As Short = SplitStringByDelimiter(StingList, str, Comma)
                        If lngListCnt > 1 Then
                            If str(1) = "T" Then
                                ' With Option Strict Off, field 6 is converted to a number for
                                ' this comparison. Any row with T in field 1 needs at least seven
                                ' fields.
                                If str(6) = intTense Then
                                    ' A 12-field list has indexes 0 to 11 and no field 12, so the
                                    ' type defaults to 0; with 13 or more fields, field 12 is
                                    ' read.
                                    If lngListCnt <= 12 Then
                                        intDanType = 0
                                    Else
                                        intDanType = CIntSafty(str(12))
                                    End If
                                    ' The first matching entry wins, and the remaining rows are
                                    ' left unread before Close.
                                    Exit While
                                End If
                            End If
                        End If
                    End While
                    gdbRD.Close()

                End If

                '-------------------------------------------------------------------
                '--- 議事録No.21 SGPVぶんのデータ取得し、グリッドに書き込み
                '-------------------------------------------------------------------
                For jj As Short = 0 To 10
                    ' Slots not filled from tbl_Dev keep size 0 and count 1, so each one adds 1 to
                    ' the sum below.
                    sngTempDuct(jj) = 0
                    intTempDMax(jj) = 1
                Next
                ii = 0
                ' Only the first tbl_Dev row for the product is used, since the loop exits after
                ' one pass; if there is no row, the defaults stay.
                gcmdMst.CommandText = "select * from tbl_Dev WHERE Hinban='" & strHin & "' Order by Hinban"
                gdbRDMst = gcmdMst.ExecuteReader
                While gdbRDMst.Read
                    ' Each non-null DuctN goes into the next free slot, so gaps close up: with
                    ' Duct1 and Duct3 set and Duct2 null, Duct1 and Duct3 fill slots 0 and 1.
                    If IsDBNull(gdbRDMst("Duct1")) = False Then
                        sngTempDuct(ii) = gdbRDMst("Duct1")
                        intTempDMax(ii) = gdbRDMst("Dev1")
                        ii = ii + 1
                    End If
                    If IsDBNull(gdbRDMst("Duct2")) = False Then
                        sngTempDuct(ii) = gdbRDMst("Duct2")
                        intTempDMax(ii) = gdbRDMst("Dev2")
                        ii = ii + 1
                    End If
                    If IsDBNull(gdbRDMst("Duct3")) = False Then
                        sngTempDuct(ii) = gdbRDMst("Duct3")
                        intTempDMax(ii) = gdbRDMst("Dev3")
                        ii = ii + 1
                    End If
                    If IsDBNull(gdbRDMst("Duct4")) = False Then
                        sngTempDuct(ii) = gdbRDMst("Duct4")
                        intTempDMax(ii) = gdbRDMst("Dev4")
                        ii = ii + 1
                    End If
                    If IsDBNull(gdbRDMst("Duct5")) = False Then
                        sngTempDuct(ii) = gdbRDMst("Duct5")
                        intTempDMax(ii) = gdbRDMst("Dev5")
                        ii = ii + 1
                    End If
                    If IsDBNull(gdbRDMst("Duct6")) = False Then
                        sngTempDuct(ii) = gdbRDMst("Duct6")
                        intTempDMax(ii) = gdbRDMst("Dev6")
                        ii = ii + 1
                    End If
                    If IsDBNull(gdbRDMst("Duct7")) = False Then
                        sngTempDuct(ii) = gdbRDMst("Duct7")
                        intTempDMax(ii) = gdbRDMst("Dev7")
                        ii = ii + 1
                    End If
                    If IsDBNull(gdbRDMst("Duct8")) = False Then
                        sngTempDuct(ii) = gdbRDMst("Duct8")
                        intTempDMax(ii) = gdbRDMst("Dev8")
                        ii = ii + 1
                    End If
                    If IsDBNull(gdbRDMst("Duct9")) = False Then
                        sngTempDuct(ii) = gdbRDMst("Duct9")
                        intTempDMax(ii) = gdbRDMst("Dev9")
                        ii = ii + 1
                    End If

                    ' When the symbol gives type 1, slots 0 and 1 are both forced to Duct1 with
                    ' count 1, replacing whatever the packing put there.
                    If intDanType = 1 Then      ' 熔断時
                        sngTempDuct(0) = CSngSafty(gdbRDMst("Duct1").ToString)
                        intTempDMax(0) = 1
                        sngTempDuct(1) = CSngSafty(gdbRDMst("Duct1").ToString)
                        intTempDMax(1) = 1
                    End If

                    Exit While
                End While
                gdbRDMst.Close()


                ' ii now holds the total of the first r slot counts. For example, r=3 with Dev1=2,
                ' Dev2=3 and Duct3 null gives 2+3+1=6.
                ii = 0
                For kk = 0 To r - 1
                    ii = ii + intTempDMax(kk)
                Next

                ' Column 5 takes the slot matching each row's position in the group. When j is the
                ' next group's first row, that row briefly gets this group's values and slot r,
                ' and the next pass, starting at i=j, overwrites it.
                For kk = i To j
                    objTarget.Item(kk, 1) = strHin
                    objTarget.Item(kk, 2) = r
                    objTarget.Item(kk, 3) = ii
                    objTarget.Item(kk, 5) = intTempDMax(kk - i)
                Next
            End If
            ' Stops once the group reaches the last grid row. For example, with Rows.Count=6 (rows
            ' 1 to 5), a group at i=4 with r=2 gives 6>5.
            If i + r > objTarget.Rows.Count - 1 Then
                Exit Do
            End If
            ' The next group starts at j.
            i = j
        Loop

        '== UPDATE 2011/12/20
        UpdateDevData(objTarget)

    End Sub

    '== UPDATE 2011/12/20 ==========================================================
    ''==========================================================
    '' <概要>グリッドに表示されている一覧情報を［tblDevD］に保存する。</summary>
    '' <引数>objTarget    [i]グリッドオブジェクト（フレックスグリッド）</summary>
    ''  ※ UPDATE 2012.07.04
    ''==========================================================
    Public Function UpdateDevData(ByRef objTarget As C1FlexGrid) As Boolean
        ' Saves every grid row from row 1 to tblDevD keyed by BuzaiID and AiteID, and returns True
        ' once all rows are saved.
        Dim fldname As String
        Dim i As Short
        Dim intBuzaiID As Short         '部材ID
        Dim intAiteID As Short          '相手部材ID
        Dim blnExist As Boolean
        Dim blnFailed As Boolean

        fldname = "tblDevD"
        UpdateDevData = False

        ''----------------------------------
        '' 念のため初めに一度クリアー
        gcmd.Parameters.Clear()
        ' Parameters are cleared first so no leftover placeholder value goes with these
        ' statements. The table is emptied, so afterwards it holds only this grid's rows.
        gcmd.CommandText = "DELETE from " & fldname
        gcmd.ExecuteNonQuery()

        With objTarget
            ' Row 0 is the header and is not saved.
            For i = 1 To .Rows.Count - 1
                '--- 部材ID ,相手部材ID編集
                intBuzaiID = .Item(i, 0)
                ' BuzaiID and the partner ID together are the key used by the SELECT, INSERT and
                ' UPDATE below.
                intAiteID = .Item(i, 4)

                ''----------------------------------
                ''確認クエリー発行
                gcmd.CommandText = "select * from " & fldname & " WHERE BuzaiID=" & intBuzaiID & " AND AiteID=" & intAiteID & " order by BuzaiID"
                ' Because the table was just emptied, a match exists only when an earlier grid row
                ' had the same BuzaiID and AiteID. That record is updated again, so the later
                ' row's values are the ones kept.
                gdbRD = gcmd.ExecuteReader
                blnExist = gdbRD.HasRows()
                gdbRD.Close()

                ''----------------------------------
                ''レコードが存在しない場合、新規追加する
                If blnExist = False Then
                    ' The insert creates the key so that the UPDATE below has a record to change.
                    ' Only the UPDATE is inside Try; an exception from the DELETE, SELECT or
                    ' INSERT goes to the caller.
                    gcmd.CommandText = "INSERT INTO " & fldname & " (BuzaiID,AiteID) values(" & intBuzaiID & "," & intAiteID & ")"
                    gcmd.ExecuteNonQuery()
                End If

                ''----------------------------------
                ''データを更新する
                gcmd.CommandText = "UPDATE " & fldname & " SET BuzaiID=" & .Item(i, 0)
                ' OleDb binds "?" placeholders by position, not by name, so the one added
                ' parameter fills Hinban. The numeric fields are built into the text through
                ' CIntSafty and CSngSafty.
                gcmd.CommandText = gcmd.CommandText & " ,Hinban=?"
                gcmd.Parameters.AddWithValue("@Hinban", CStr(.Item(i, 1)))
                gcmd.CommandText = gcmd.CommandText & " ,DevMax=" & CIntSafty(.Item(i, 2))
                gcmd.CommandText = gcmd.CommandText & " ,DevCal=" & CIntSafty(.Item(i, 3))
                gcmd.CommandText = gcmd.CommandText & " ,AiteID=" & CIntSafty(.Item(i, 4))
                gcmd.CommandText = gcmd.CommandText & " ,Dev=" & CIntSafty(.Item(i, 5))
                gcmd.CommandText = gcmd.CommandText & " ,Dsize=" & CSngSafty(.Item(i, 6))
                gcmd.CommandText = gcmd.CommandText & " WHERE BuzaiID=" & intBuzaiID & " AND AiteID=" & intAiteID
                Try
                    ' If the update fails, the record keeps the values it had before this update,
                    ' the loop goes on and the function returns False.
                    gcmd.ExecuteNonQuery()
                Catch ex As Exception
                    blnFailed = True
                End Try
                ' Clearing after each row means the next UPDATE carries only its own Hinban.
                ' Without this, the first row's value would stay first in the list and bind to the
                ' placeholder.
                gcmd.Parameters.Clear()

            Next i
            ' True when every UPDATE ran without an exception, including when the grid has only
            ' the header row.
            UpdateDevData = Not blnFailed
        End With
    End Function


End Module
