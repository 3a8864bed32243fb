' Reconciles the estimate grid flexMitu with part quantities saved in tblBuzai and tblBuzaiK, then
' tidies how rows are grouped for free-design saves. ApplyTblBuzaiDaisuToFlex matches each DB
' record to the first qualifying grid row by room, kind (Syu in column 16) and part number or
' name, writes the quantity into column 6 and passes pricing to ApplyMituTankaFromDbOrMaster. In
' free-design buzai-save mode it then merges duplicate attached-part rows and writes the grouped
' tblBuzaiK totals over them. The other free-mode routines move estimate-block rows under the last
' system group, and update or insert kind 100–102 rows from tblBuzai. All DB reads share gcmd and
' gdbRD, and each method closes its reader before the next query runs.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Friend Class frmMitu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Merges duplicate attached-part rows in free-design mode. For each qualifying row, later rows
    ''' in the same room with the same column 0 text and a compatible part number are added into it
    ''' and deleted, and then its amount is recomputed.
    ''' </summary>
    Private Sub CollapseMituFlexAttachPartsByRoomHinban()
        Dim I As Short
        Dim intLoop As Short
        Dim intFlexSyu As Short
        Dim intFlexSyu2 As Short
        Dim intFlexRoom As Short
        Dim intFlexRoom2 As Short
        Dim strFlexHinban As String
        Dim strFlexHinban2 As String
        Dim strFlexHinName As String
        Dim strFlexHinName2 As String
        Dim intFlexDaisu As Short
        Dim longTanka As Long

        ' Outside free-design buzai-save mode the grid is left untouched.
        If Not IsMituFreeDesignBuzaiSave() Then Exit Sub

        I = 1
        ' Rows.Count is re-read on each pass because the inner loop removes rows.
        Do While I <= flexMitu.Rows.Count - 1
            If IsMituEstimateBlockRow(I) Then
                I = I + 1
                Continue Do
            End If

            ' Only kinds accepted by IsMituAttachAutoBuzaiSyu take part in merging.
            intFlexSyu = CIntSafty(GetMituCellTrim(I, 16))

            If Not IsMituAttachAutoBuzaiSyu(intFlexSyu) Then
                I = I + 1
                Continue Do
            End If

            ' Rows with 1 in column 20, or flagged non-print through column 5, are neither merged
            ' into nor absorbed.
            If CIntSafty(GetMituCellTrim(I, 20)) = 1 Or IsMituDaisuFlgNonPrint(GetMituCellTrim(I, 5)) Then
                I = I + 1
                Continue Do
            End If

            intFlexRoom = GetMituFlexRoomIDForRow(I)
            strFlexHinban = Trim(GetMituCellTrim(I, 3))
            strFlexHinName = Trim(GetMituCellTrim(I, 0))
            intFlexDaisu = CIntSafty(GetMituCellTrim(I, 6))

            ' Scanning from the bottom up means that removing intLoop only shifts rows already
            ' visited, so no candidate is skipped.
            For intLoop = flexMitu.Rows.Count - 1 To I + 1 Step -1
                If IsMituEstimateBlockRow(intLoop) Then Continue For

                intFlexSyu2 = CIntSafty(GetMituCellTrim(intLoop, 16))

                If Not IsMituAttachAutoBuzaiSyu(intFlexSyu2) Then Continue For

                If CIntSafty(GetMituCellTrim(intLoop, 20)) = 1 Or IsMituDaisuFlgNonPrint(GetMituCellTrim(intLoop, 5)) Then Continue For

                intFlexRoom2 = GetMituFlexRoomIDForRow(intLoop)

                ' Rooms match when either the raw room IDs or their tblBuzaiK save room IDs are
                ' equal; a row is skipped only when both differ.
                If GetTblBuzaiKRoomIDForSave(intFlexRoom) <> GetTblBuzaiKRoomIDForSave(intFlexRoom2) And intFlexRoom <> intFlexRoom2 Then Continue For

                strFlexHinName2 = Trim(GetMituCellTrim(intLoop, 0))
                If strFlexHinName <> strFlexHinName2 Then Continue For

                strFlexHinban2 = Trim(GetMituCellTrim(intLoop, 3))
                ' With a part number on row I, the other row needs a non-empty number that equals
                ' it, contains it or is contained in it (InStr returning 0 means not found), so
                ' "AB-1" and "AB-12" merge. Without a number, column 4 must match instead.
                If strFlexHinban <> "" Then
                    If strFlexHinban2 = "" Or (strFlexHinban2 <> strFlexHinban And InStr(strFlexHinban2, strFlexHinban) = False And InStr(strFlexHinban, strFlexHinban2) = False) Then Continue For
                Else
                    If Trim(GetMituCellTrim(I, 4)) <> Trim(GetMituCellTrim(intLoop, 4)) Then Continue For
                End If

                intFlexDaisu = intFlexDaisu + CIntSafty(GetMituCellTrim(intLoop, 6))

                flexMitu.Rows.Remove(intLoop)
            Next intLoop

            ' Column 6 gets the merged quantity and column 8 gets column 7 times that quantity.
            ' For example, quantities 2 and 3 at a unit price of 1200 give 5 and "6,000".
            flexMitu.SetData(I, 6, Format(intFlexDaisu, "###0"))
            longTanka = CLngSafty(GetMituCellTrim(I, 7))
            flexMitu.SetData(I, 8, Format(longTanka * intFlexDaisu, "##,###,##0"))

            I = I + 1
        Loop
    End Sub

    ''' <summary>
    ''' 自由設計部材保存モード用：集約済み tblBuzaiK の個数をFlexに反映
    ''' </summary>
    Private Sub ApplyTblBuzaiKAggregatedDaisuToFlex()
        Dim intLoop As Short
        Dim strDbHinban As String
        Dim strFlexHinban As String
        Dim intFlexRoom As Short
        Dim intDaisu As Short
        Dim blnApplied As Boolean

        If Not IsMituFreeDesignBuzaiSave() Then Exit Sub

        ' Sums the quantities of tblBuzaiK kinds 51 to 99 per room, part number and name, and
        ' takes the highest unit price, so each group lands on one grid row as a single total.
        gcmd.CommandText = "SELECT RoomID, HinbanB, HinName, Sum(Daisu) AS DaisuSum, Max(Tanka) AS TankaMax FROM tblBuzaiK WHERE Syu>50 AND Syu<100 AND Daisu>0 GROUP BY RoomID, HinbanB, HinName"
        gdbRD = gcmd.ExecuteReader()
        ' An empty result closes the reader and leaves the grid unchanged.
        If gdbRD.HasRows = False Then
            gdbRD.Close()
            Exit Sub
        End If

        Do Until gdbRD.Read = False
            strDbHinban = Trim(gdbRD("HinbanB").ToString())
            intFlexRoom = CIntSafty(gdbRD("RoomID").ToString())
            intDaisu = CIntSafty(gdbRD("DaisuSum").ToString())
            If intDaisu <= 0 Then Continue Do

            blnApplied = False
            ' Only the first qualifying row receives a group's total; a later group that matches
            ' the same row overwrites it.
            For intLoop = 1 To flexMitu.Rows.Count - 1
                If IsMituEstimateBlockRow(intLoop) Then Continue For
                If CIntSafty(GetMituCellTrim(intLoop, 16)) <= 0 Then Continue For
                If Not IsMituAttachAutoBuzaiSyu(CIntSafty(GetMituCellTrim(intLoop, 16))) Then Continue For
                If CIntSafty(GetMituCellTrim(intLoop, 20)) = 1 Or IsMituDaisuFlgNonPrint(GetMituCellTrim(intLoop, 5)) Then Continue For

                Dim intFlexRoom2 As Short
                intFlexRoom2 = GetMituFlexRoomIDForRow(intLoop)
                ' Rows whose room is saved through tblBuzai are left to the tblBuzai pass; rows
                ' with room 0 or below skip this check.
                If intFlexRoom2 > 0 And UseTblBuzaiForMituSave(intFlexRoom2) Then Continue For

                If GetTblBuzaiKRoomIDForSave(intFlexRoom2) <> intFlexRoom And intFlexRoom2 <> intFlexRoom Then Continue For

                strFlexHinban = Trim(GetMituCellTrim(intLoop, 3))

                ' Part numbers match exactly or by containment in either direction; a group
                ' without a part number matches its HinName against column 4.
                If strDbHinban <> "" Then
                    If strFlexHinban = "" Or (strFlexHinban <> strDbHinban And InStr(strFlexHinban, strDbHinban) = False And InStr(strDbHinban, strFlexHinban) = False) Then Continue For
                Else
                    If Trim(gdbRD("HinName").ToString()) <> Trim(GetMituCellTrim(intLoop, 4)) Then Continue For
                End If

                flexMitu.SetData(intLoop, 6, Format(intDaisu, "###0"))
                ' Price resolution is delegated with the group's maximum unit price and its summed
                ' quantity.
                ApplyMituTankaFromDbOrMaster(intLoop, strDbHinban, CLngSafty(gdbRD("TankaMax").ToString()), intDaisu)
                blnApplied = True
                Exit For
            Next intLoop
        Loop

        gdbRD.Close()
    End Sub

    ''' <summary>
    ''' Restores saved quantities. Outside free-design mode tblBuzai is applied first; tblBuzaiK is
    ''' then applied in every mode; in free-design mode duplicates are merged and grouped totals
    ''' written last.
    ''' </summary>
    Private Sub ApplyTblBuzaiDaisuToFlex()
        Dim intLoop As Short
        Dim strDbHinban As String
        Dim strFlexHinban As String
        Dim intDbRoom As Short
        Dim intDbSyu As Short
        Dim intDaisu As Short
        Dim intDbSyuSel As Short

        ' The save-mode cache is set up before IsMituFreeDesignBuzaiSave is first consulted here.
        InitMituBuzaiSaveModeCache()

        If Not IsMituFreeDesignBuzaiSave() Then
            gcmd.CommandText = "SELECT RoomID,RoomIDSub,KikiType,Syu,HinbanB,HinName,Daisu,Tanka FROM tblBuzai WHERE Syu>0"
            gdbRD = gcmd.ExecuteReader()

            If gdbRD.HasRows = True Then
                Do Until gdbRD.Read = False
                    strDbHinban = Trim(gdbRD("HinbanB").ToString())
                    intDbRoom = CIntSafty(gdbRD("RoomID").ToString())
                    intDbSyu = CIntSafty(gdbRD("Syu").ToString())
                    intDaisu = CIntSafty(gdbRD("Daisu").ToString())
                    ' RoomIDSub is compared with column 11 below.
                    intDbSyuSel = CIntSafty(gdbRD("RoomIDSub").ToString())

                    If intDaisu <= 0 Then Continue Do

                    For intLoop = 1 To flexMitu.Rows.Count - 1
                        If IsMituEstimateBlockRow(intLoop) Then Continue For
                        If CIntSafty(GetMituCellTrim(intLoop, 16)) <= 0 Then Continue For
                        If CIntSafty(GetMituCellTrim(intLoop, 20)) = 1 Or IsMituDaisuFlgNonPrint(GetMituCellTrim(intLoop, 5)) Then Continue For

                        Dim intFlexRoomId As Short
                        intFlexRoomId = GetMituFlexRoomIDForRow(intLoop)
                        ' tblBuzai records need an exact, positive room ID match, unlike the
                        ' tblBuzaiK pass, which also accepts matching save room IDs.
                        If intFlexRoomId <= 0 Or intFlexRoomId <> intDbRoom Then Continue For

                        If CIntSafty(GetMituCellTrim(intLoop, 16)) <> intDbSyu Then Continue For
                        If CIntSafty(GetMituCellTrim(intLoop, 11)) <> intDbSyuSel Then Continue For
                        ' Kinds 100 to 102 never take a quantity here;
                        ' MergeMituHandRowsFromTblBuzaiWhenFree reads those kinds from tblBuzai.
                        If CIntSafty(GetMituCellTrim(intLoop, 16)) >= 100 And CIntSafty(GetMituCellTrim(intLoop, 16)) <= 102 Then Continue For

                        strFlexHinban = Trim(GetMituCellTrim(intLoop, 3))

                        If strDbHinban <> "" Then
                            If strFlexHinban = "" Or (strFlexHinban <> strDbHinban And InStr(strFlexHinban, strDbHinban) = False And InStr(strDbHinban, strFlexHinban) = False) Then Continue For
                        Else
                            If Trim(gdbRD("HinName").ToString()) <> Trim(GetMituCellTrim(intLoop, 4)) Then Continue For
                        End If

                        flexMitu.SetData(intLoop, 6, Format(intDaisu, "###0"))
                        ApplyMituTankaFromDbOrMaster(intLoop, strDbHinban, CLngSafty(gdbRD("Tanka").ToString()), intDaisu)
                        ' Each record fills only the first matching row; a later record that
                        ' matches the same row overwrites its quantity.
                        Exit For
                    Next intLoop
                Loop
            End If

            gdbRD.Close()
        End If

        gcmd.CommandText = "SELECT RoomID,Syu,HinbanB,HinName,Daisu,Tanka FROM tblBuzaiK WHERE Syu>0"
        gdbRD = gcmd.ExecuteReader()

        If gdbRD.HasRows = True Then
            Do Until gdbRD.Read = False
                strDbHinban = Trim(gdbRD("HinbanB").ToString())
                intDbRoom = CIntSafty(gdbRD("RoomID").ToString())
                intDbSyu = CIntSafty(gdbRD("Syu").ToString())
                intDaisu = CIntSafty(gdbRD("Daisu").ToString())

                If intDaisu <= 0 Then Continue Do

                ' In free-design mode, attached auto kinds are skipped because
                ' ApplyTblBuzaiKAggregatedDaisuToFlex writes their summed totals afterwards.
                If IsMituFreeDesignBuzaiSave() And IsMituAttachAutoBuzaiSyu(intDbSyu) Then Continue Do

                For intLoop = 1 To flexMitu.Rows.Count - 1
                    If IsMituEstimateBlockRow(intLoop) Then Continue For
                    If CIntSafty(GetMituCellTrim(intLoop, 16)) <= 0 Then Continue For
                    If CIntSafty(GetMituCellTrim(intLoop, 20)) = 1 Or IsMituDaisuFlgNonPrint(GetMituCellTrim(intLoop, 5)) Then Continue For

                    Dim intFlexRoomId2 As Short
                    intFlexRoomId2 = GetMituFlexRoomIDForRow(intLoop)
                    ' Rooms saved through tblBuzai are not overwritten from tblBuzaiK.
                    If intFlexRoomId2 > 0 And UseTblBuzaiForMituSave(intFlexRoomId2) Then Continue For

                    If GetTblBuzaiKRoomIDForSave(intFlexRoomId2) <> intDbRoom And intFlexRoomId2 <> intDbRoom Then Continue For

                    If CIntSafty(GetMituCellTrim(intLoop, 16)) <> intDbSyu Then Continue For
                    If CIntSafty(GetMituCellTrim(intLoop, 16)) >= 100 And CIntSafty(GetMituCellTrim(intLoop, 16)) <= 102 Then Continue For

                    strFlexHinban = Trim(GetMituCellTrim(intLoop, 3))

                    If strDbHinban <> "" Then
                        If strFlexHinban = "" Or (strFlexHinban <> strDbHinban And InStr(strFlexHinban, strDbHinban) = False And InStr(strDbHinban, strFlexHinban) = False) Then Continue For
                    Else
                        If Trim(gdbRD("HinName").ToString()) <> Trim(GetMituCellTrim(intLoop, 4)) Then Continue For
                    End If

                    flexMitu.SetData(intLoop, 6, Format(intDaisu, "###0"))
                    ApplyMituTankaFromDbOrMaster(intLoop, strDbHinban, CLngSafty(gdbRD("Tanka").ToString()), intDaisu)
                    Exit For
                Next intLoop
            Loop
        End If

        ' The reader is closed here even when the query returned no rows.
        gdbRD.Close()

        ' The collapse must come first. Otherwise the aggregated total would go to the first
        ' duplicate while the other duplicates kept their old quantities.
        If IsMituFreeDesignBuzaiSave() Then
            CollapseMituFlexAttachPartsByRoomHinban()
            ApplyTblBuzaiKAggregatedDaisuToFlex()
        End If
    End Sub

    ''' <summary>
    ''' 自由設計時のFlex行（RoomID）とtblBuzaiルームが同一部屋か（Sub系・50加算を許容）
    ''' </summary>
    Private Function MituFlexRowMatchesBuzaiRoom(ByVal intFlexRoom As Short, ByVal intDbRoom As Short) As Boolean

        ' Non-positive IDs never match. A grid room equal to the DB room plus 50 also matches
        ' (grid 53 with DB 3), but not the reverse unless both convert to the same tblBuzaiK room.
        If intFlexRoom <= 0 Or intDbRoom <= 0 Then Return False
        If intFlexRoom = intDbRoom Then Return True
        If intFlexRoom = intDbRoom + 50 Then Return True
        If MituConvertRoomIDToTblBuzaiK(intFlexRoom) = MituConvertRoomIDToTblBuzaiK(intDbRoom) Then Return True

        Return False

    End Function

    ''' <summary>
    ''' 部材グループ内の最終行（全体調整など）
    ''' </summary>
    Private Function FindMituLastRowInGroopBlock(ByVal intGroop As Short) As Short
        Dim intLoop As Short
        Dim intLast As Short = 0

        ' Returns the highest row index whose block group, or whose column 0 number, equals
        ' intGroop, or 0 when no row does; the caller treats 0 as no block.
        For intLoop = 1 To flexMitu.Rows.Count - 1
            If IsMituEstimateBlockRow(intLoop) Then Continue For
            If GetMituBlockGroopNoForRow(intLoop) = intGroop Then
                intLast = intLoop
            ElseIf CIntSafty(GetMituCellTrim(intLoop, 0)) = intGroop Then
                intLast = intLoop
            End If
        Next intLoop

        Return intLast
    End Function

    ''' <summary>
    ''' 自由設計部材DBのルームIDを、実在するFlex部屋グループに解決（50系登録漏れ時も本体行へ寄せる）
    ''' </summary>
    Private Function ResolveMituGroopForBuzaiRoom(ByVal intDbRoom As Short) As Short
        Dim intTbl As Short
        Dim intGroop As Short
        Dim intLoop As Short

        ' Falls back to the raw ID when the conversion yields 0 or less.
        intTbl = MituConvertRoomIDToTblBuzaiK(intDbRoom)
        If intTbl <= 0 Then
            intTbl = intDbRoom
        End If

        intGroop = GetTblBuzaiKRoomIDForSave(intDbRoom)

        Try
            ' Group numbers are 1-based, so a hit at D_C1 index 2 returns 3. Entries 0 through
            ' UBound-1 are checked in order, against the converted and raw IDs and then against
            ' the save room ID when it differs from both.
            If UBound(D_C1) > 0 Then
                For intLoop = 0 To UBound(D_C1) - 1
                    If CIntSafty(D_C1(intLoop).rec_no) = intTbl Then
                        Return intLoop + 1
                    End If
                    If CIntSafty(D_C1(intLoop).RoomID) = intDbRoom Then
                        Return intLoop + 1
                    End If
                    If intGroop > 0 And intGroop <> intTbl And intGroop <> intDbRoom Then
                        If CIntSafty(D_C1(intLoop).rec_no) = intGroop Then
                            Return intLoop + 1
                        End If
                        If CIntSafty(D_C1(intLoop).RoomID) = intGroop Then
                            Return intLoop + 1
                        End If
                    End If
                Next intLoop
            End If
        Catch
        End Try

        ' An exception during the scan, an empty D_C1 or no hit returns the converted ID itself as
        ' the group.
        Return intTbl

    End Function

    ''' <summary>
    ''' 自由設計の全体調整など、部屋ブロック外の現場施工部材を最終システムに寄せる
    ''' </summary>
    Private Sub MergeMituZentaiBlockIntoLastSystemForFree()
        If Not IsMituFreeDesignBuzaiSave() Then Exit Sub

        Dim Cnt As Short
        Dim strSyu As String
        Dim intEstimateGroop As Short = 9999
        Dim intEstimateGroopEnd As Short = 0
        Dim intLastSystemGroop As Short = 0
        Dim strLastSystemSyu As String = ""
        Dim strLastSystemName As String = ""
        Dim intFlexSyu As Short
        Dim intGroop As Short
        Dim strRc As String

        ' Header rows have 0 in columns 16 and 14 and a positive group in column 0. Headers whose
        ' column 3 contains "その他部材" set the lowest and highest estimate group. The last other
        ' header in row order whose column 3 does not start with "[" becomes the target system.
        For Cnt = 1 To flexMitu.Rows.Count - 1
            If CIntSafty(GetMituCellTrim(Cnt, 16)) <> 0 Then Continue For
            If CIntSafty(GetMituCellTrim(Cnt, 14)) <> 0 Then Continue For
            intGroop = CIntSafty(GetMituCellTrim(Cnt, 0))
            If intGroop <= 0 Then Continue For

            strSyu = Trim(GetMituCellTrim(Cnt, 3))
            If InStr(strSyu, "その他部材") > 0 Then
                If intGroop < intEstimateGroop Then intEstimateGroop = intGroop
                If intGroop > intEstimateGroopEnd Then intEstimateGroopEnd = intGroop
            ElseIf Strings.Left(strSyu, 1) <> "[" Then
                intLastSystemGroop = intGroop
                strLastSystemSyu = Trim(GetMituCellTrim(Cnt, 1))
                strLastSystemName = Trim(GetMituCellTrim(Cnt, 2))
            End If
        Next Cnt

        ' Nothing moves when there is no system header or no estimate header, or when the lowest
        ' estimate group already is the target.
        If intLastSystemGroop = 0 Or intEstimateGroop = 9999 Then Exit Sub
        If intEstimateGroop = intLastSystemGroop Then Exit Sub

        For Cnt = 1 To flexMitu.Rows.Count - 1
            strRc = Trim(GetMituCellTrim(Cnt, 0))
            intGroop = CIntSafty(strRc)
            ' Every row whose group lies in the range moves, including groups in between. For
            ' example, estimate groups 4 and 6 with last system group 3 move rows of groups 4, 5
            ' and 6 under 3. Header rows also take the system name and lose columns 3 and 4.
            If intGroop >= intEstimateGroop And intGroop <= intEstimateGroopEnd Then
                flexMitu.SetData(Cnt, 0, intLastSystemGroop)
                flexMitu.SetData(Cnt, 1, strLastSystemSyu)
                If CIntSafty(GetMituCellTrim(Cnt, 16)) = 0 Then
                    flexMitu.SetData(Cnt, 2, strLastSystemName)
                    flexMitu.SetData(Cnt, 3, "")
                    flexMitu.SetData(Cnt, 4, "")
                End If
            End If
            ' Column 0 values of the form "A" plus a number in the range are relabelled the same
            ' way, so "A5" becomes "A3".
            If Len(strRc) > 1 AndAlso Strings.Left(strRc, 1) = "A" Then
                intFlexSyu = CIntSafty(Mid(strRc, 2))
                If intFlexSyu >= intEstimateGroop And intFlexSyu <= intEstimateGroopEnd Then
                    flexMitu.SetData(Cnt, 0, "A" & CStr(intLastSystemGroop))
                    flexMitu.SetData(Cnt, 1, strLastSystemSyu)
                End If
            End If
        Next Cnt

    End Sub

    ''' <summary>
    ''' 自由設計保存時：tblBuzaiの100-102の部材が同行に入らない問題を、
    ''' 部屋グループへ追加行するフォールバック
    ''' </summary>
    Private Sub MergeMituHandRowsFromTblBuzaiWhenFree()
        If Not IsMituFreeDesignBuzaiSave() Then Exit Sub

        ' Kind 100–102 records must match a row's part number exactly rather than by containment,
        ' and Out_Flg chooses between non-print and priced display.
        gcmd.CommandText = "SELECT RoomID,RoomIDSub,KikiType,Syu,HinbanB,HinName,Daisu,Tanka,Out_Flg FROM tblBuzai WHERE Syu>=100 AND Syu<=102"
        gdbRD = gcmd.ExecuteReader()

        If gdbRD.HasRows = False Then
            gdbRD.Close()
            Exit Sub
        End If

        Do Until gdbRD.Read = False
            Dim intDbRoom As Short
            Dim intDbSub As Short
            Dim intKikiType As Short
            Dim intDbSyu As Short
            Dim intDaisu As Short
            Dim intOutFlg As Short
            Dim longTanka As Long
            Dim longTotal As Long
            Dim strDbHinban As String
            Dim strDbName As String
            Dim blnApplied As Boolean
            Dim intLoop As Short
            Dim intGroop As Short
            Dim intLastRow As Short
            Dim intInsertRow As Short

            intDbRoom = CIntSafty(gdbRD("RoomID").ToString())
            intDbSub = CIntSafty(gdbRD("RoomIDSub").ToString())
            intKikiType = CIntSafty(gdbRD("KikiType").ToString())
            intDbSyu = CIntSafty(gdbRD("Syu").ToString())
            intDaisu = CIntSafty(gdbRD("Daisu").ToString())
            intOutFlg = CIntSafty(gdbRD("Out_Flg").ToString())
            longTanka = CLngSafty(gdbRD("Tanka").ToString())
            strDbHinban = Trim(gdbRD("HinbanB").ToString())
            strDbName = Trim(gdbRD("HinName").ToString())

            ' Records with neither a part number nor a name cannot be matched or labelled and are
            ' skipped.
            If strDbHinban = "" And strDbName = "" Then Continue Do

            blnApplied = False
            ' Rows.Count is read anew for each record, so a row inserted for an earlier record can
            ' be updated by a later matching record instead of being duplicated.
            For intLoop = 1 To flexMitu.Rows.Count - 1
                If IsMituEstimateBlockRow(intLoop) Then Continue For
                If CIntSafty(GetMituCellTrim(intLoop, 16)) <> intDbSyu Then Continue For
                ' Uses MituFlexRowMatchesBuzaiRoom, so grid rooms 50 above the DB room also match.
                If Not MituFlexRowMatchesBuzaiRoom(GetMituFlexRoomIDForRow(intLoop), intDbRoom) Then Continue For

                If strDbHinban <> "" Then
                    If Trim(GetMituCellTrim(intLoop, 3)) <> strDbHinban Then Continue For
                Else
                    If Trim(GetMituCellTrim(intLoop, 4)) <> strDbName Then Continue For
                End If

                blnApplied = True
                ' Out_Flg 1 hands the row and quantity to SetMituRowNonPrint; otherwise quantity,
                ' unit price and amount are written and column 20 is cleared.
                If intOutFlg = 1 Then
                    SetMituRowNonPrint(intLoop, intDaisu)
                Else
                    flexMitu.SetData(intLoop, 6, Format(intDaisu, "###0"))
                    flexMitu.SetData(intLoop, 7, Format(longTanka, "##,###,##0"))
                    ' Short times Long yields a Long, so 3 × 1500 gives "4,500".
                    longTotal = intDaisu * longTanka
                    flexMitu.SetData(intLoop, 8, Format(longTotal, "##,###,##0"))
                    flexMitu.SetData(intLoop, 20, 0)
                End If
                Exit For
            Next intLoop

            If blnApplied Then Continue Do

            ' An unmatched record is inserted just after the last row of its room's resolved
            ' group; when that group has no rows, the record is dropped.
            intGroop = ResolveMituGroopForBuzaiRoom(intDbRoom)
            intLastRow = FindMituLastRowInGroopBlock(intGroop)
            If intLastRow <= 0 Then Continue Do

            intInsertRow = intLastRow + 1
            flexMitu.Rows.Insert(intInsertRow)
            flexMitu.SetData(intInsertRow, 0, intGroop)
            ' Columns 1, 2, 12 and 13 are copied from that last row of the group.
            flexMitu.SetData(intInsertRow, 1, GetMituCellTrim(intLastRow, 1))
            flexMitu.SetData(intInsertRow, 2, GetMituCellTrim(intLastRow, 2))
            flexMitu.SetData(intInsertRow, 3, strDbHinban)
            flexMitu.SetData(intInsertRow, 4, strDbName)
            flexMitu.SetData(intInsertRow, 14, 0)
            flexMitu.SetData(intInsertRow, 16, intDbSyu)
            flexMitu.SetData(intInsertRow, 12, GetMituCellTrim(intLastRow, 12))
            flexMitu.SetData(intInsertRow, 13, GetMituCellTrim(intLastRow, 13))
            ' Column 10 gets the DB room when it is 50 or more, otherwise the group plus 50 when
            ' the group is positive (room 3 in group 2 gives 52), and otherwise the raw room.
            If intDbRoom >= 50 Then
                flexMitu.SetData(intInsertRow, 10, intDbRoom)
            ElseIf intGroop > 0 Then
                flexMitu.SetData(intInsertRow, 10, intGroop + 50)
            Else
                flexMitu.SetData(intInsertRow, 10, intDbRoom)
            End If
            flexMitu.SetData(intInsertRow, 11, intDbSub)
            flexMitu.SetData(intInsertRow, 19, intKikiType)
            ' Column 17 keeps the DB quantity whatever the value of Out_Flg.
            flexMitu.SetData(intInsertRow, 17, intDaisu)
            If intOutFlg = 1 Then
                SetMituRowNonPrint(intInsertRow, intDaisu)
            Else
                flexMitu.SetData(intInsertRow, 6, Format(intDaisu, "###0"))
                flexMitu.SetData(intInsertRow, 7, Format(longTanka, "##,###,##0"))
                longTotal = intDaisu * longTanka
                flexMitu.SetData(intInsertRow, 8, Format(longTotal, "##,###,##0"))
                flexMitu.SetData(intInsertRow, 20, 0)
            End If

        Loop

        gdbRD.Close()

    End Sub

End Class
