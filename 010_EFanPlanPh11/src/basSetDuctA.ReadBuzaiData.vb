' Fills C1FlexGrid tables from three database tables through the shared command gcmd and the
' shared reader gdbRD. Each function clears the grid down to its header row, reads the table's
' records in BuzaiID order and appends one grid row per record. It then closes the reader and
' returns True. ReadBuzaiData also rewrites some part codes while reading and tracks the highest
' BuzaiID in mintBuzaiID. After the reader is closed it makes three more passes over the grid: a
' ring plate flag, an old-to-new part number lookup through gcmdMst and gdbRDMst, and a floor name
' taken from L_W.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Module basSetDuctA


    '----------------------------------------------------------------------------------------------
    '   機能：										部材表にデータを設定する
    '
    '   返り値		                                True
    '
    '   機能説明	    部材データを部材表に設定する
    '
    '   更新日		    2002/02/12
    '----------------------------------------------------------------------------------------------
    Function ReadBuzaiData(ByRef objTarget As C1FlexGrid) As Boolean

        Dim iRow As Short
        Dim strYB As String
        Dim sRing As String
        '2005/11/08 added START
        Dim sHIN As String

        ' The result stays False only if an exception leaves the function; every normal path ends
        ' by setting True.
        ReadBuzaiData = False

        ' Setting Rows.Count to 1 removes every data row but keeps the header row, so data starts
        ' at row 1 and iRow always points at the row being filled.
        objTarget.Rows.Count = 1              '初期化
        iRow = 1
        SetFloorID_80()
        'SQLステートメントの設定
        gcmd.CommandText = "select * from tblBuzaiD order by BuzaiID"

        gdbRD = gcmd.ExecuteReader

        While gdbRD.Read           'DBから読込
            ' Records whose HontID, BuzaiID and ZumenID all come out as 0 through CLngSafty are
            ' skipped without advancing iRow, so grid rows stay contiguous.
            If CLngSafty(gdbRD("HontID").ToString) = 0 And CLngSafty(gdbRD("BuzaiID").ToString) = 0 And CLngSafty(gdbRD("ZumenID").ToString) = 0 Then
                Continue While
            End If


            ' The new row is the one at index iRow, because iRow rises by one for each added row.
            objTarget.Rows.Add()

            objTarget.Item(iRow, 0) = gdbRD("ZumenID")
            objTarget.Item(iRow, 1) = gdbRD("HontID")
            objTarget.Item(iRow, 2) = gdbRD("BuzaiID")
            objTarget.Item(iRow, 3) = gdbRD("Hinban")

            ' Column 3 first holds the raw Hinban, and only the codes Y1, Y0, Y2 and Y3 are
            ' replaced (by W0, X2, X3 and X4); any other code stays as read. The Kigou R rule and
            ' the MstHinS14 pass below can overwrite it again.
            Select Case Trim(gdbRD("Hinban").ToString)
                Case "Y1"
                    objTarget.Item(iRow, 3) = "W0"
                Case "Y0"
                    objTarget.Item(iRow, 3) = "X2"
                Case "Y2"
                    objTarget.Item(iRow, 3) = "X3"
                Case "Y3"
                    objTarget.Item(iRow, 3) = "X4"
            End Select
            objTarget.Item(iRow, 4) = gdbRD("Kigou")
            objTarget.Item(iRow, 5) = gdbRD("Syu")
            objTarget.Item(iRow, 6) = gdbRD("Name")
            objTarget.Item(iRow, 7) = gdbRD("P1")
            ' A null Dsize leaves the cell empty; otherwise the value is scaled by 1000, so 0.15
            ' becomes 150.
            If Not IsDBNull(gdbRD("Dsize")) Then objTarget.Item(iRow, 8) = gdbRD("Dsize") * 1000
            objTarget.Item(iRow, 9) = gdbRD("Dlen")
            objTarget.Item(iRow, 10) = gdbRD("Dpos")
            objTarget.Item(iRow, 11) = gdbRD("Mas")
            objTarget.Item(iRow, 12) = gdbRD("FloorName")
            If IsDBNull(gdbRD("RoomName")) = True Then
                objTarget.Item(iRow, 13) = ""
            Else
                objTarget.Item(iRow, 13) = gdbRD("RoomName")
            End If
            objTarget.Item(iRow, 14) = gdbRD("RoomID")
            objTarget.Item(iRow, 15) = gdbRD("Dsyu")
            ' A null Dsyu becomes an empty string before the same Y-to-W/X remapping used for
            ' column 3 is applied, so the Select Case always compares text.
            If IsDBNull(gdbRD("Dsyu")) = True Then
                objTarget.Item(iRow, 15) = ""
            End If
            Select Case (objTarget.Item(iRow, 15))
                Case "Y1"
                    objTarget.Item(iRow, 15) = "W0"
                Case "Y0"
                    objTarget.Item(iRow, 15) = "X2"
                Case "Y2"
                    objTarget.Item(iRow, 15) = "X3"
                Case "Y3"
                    objTarget.Item(iRow, 15) = "X4"
            End Select

            objTarget.Item(iRow, 16) = gdbRD("Dp1")
            objTarget.Item(iRow, 17) = gdbRD("DlenZ")
            objTarget.Item(iRow, 18) = gdbRD("DposZ")
            objTarget.Item(iRow, 19) = gdbRD("Ring_Sw").ToString
            ' The FloorID cell is stored as an integer because the floor-name pass at the end of
            ' the function maps it to L_W names.
            objTarget.Item(iRow, 20) = CIntSafty(gdbRD("FloorID").ToString)
            objTarget.Item(iRow, 21) = CIntSafty(gdbRD("PaipeSw_Flg").ToString)
            objTarget.Item(iRow, 22) = CIntSafty(gdbRD("PaipeDpos_Flg").ToString)

            ' From here to On Error GoTo 0, any error raised while reading or converting these
            ' fields, such as a field name the reader lacks, is ignored. Execution goes on with
            ' the next statement and the cell stays empty.
            On Error Resume Next
            objTarget.Item(iRow, 23) = CIntSafty(gdbRD("IAQ_SW").ToString)
            objTarget.Item(iRow, 24) = CIntSafty(gdbRD("AreaNo").ToString)
            objTarget.Item(iRow, 25) = CIntSafty(gdbRD("ApplyKbn").ToString)
            objTarget.Item(iRow, 26) = Trim(gdbRD("SWHinban").ToString)
            objTarget.Item(iRow, 27) = Trim(gdbRD("LVHinban").ToString)
            '2005/11/08 added START
            objTarget.Item(iRow, 28) = Trim(gdbRD("Qcheck_G").ToString)
            objTarget.Item(iRow, 29) = Trim(gdbRD("Qcheck_H").ToString)
            objTarget.Item(iRow, 30) = CSngSafty(gdbRD("zetaRA").ToString)                      '2005/12/21 【層流型製品対応】
            objTarget.Item(iRow, 31) = CSngSafty(gdbRD("zetaSA").ToString)                      '2005/12/21 【層流型製品対応】

            ' DsizeW and DsizeH are scaled by 1000 in the same way as Dsize.
            objTarget.Item(iRow, 32) = CSngSafty(gdbRD("DsizeW").ToString) * 1000               ''2007.01.11 add
            objTarget.Item(iRow, 33) = CSngSafty(gdbRD("DsizeH").ToString) * 1000               ''2007.01.11 add

            ' Normal error propagation is restored, so errors in the rest of the loop reach the
            ' caller.
            On Error GoTo 0
            ' mintBuzaiID is only raised here and never reset, so a value above any BuzaiID read
            ' from the table survives the call.
            If mintBuzaiID < gdbRD("BuzaiID") Then
                mintBuzaiID = gdbRD("BuzaiID")
            End If

            '2005/11/08 added START
            If gdbRD("Kigou").ToString = "R" Then
                sHIN = gdbRD("Hinban").ToString
                If sHIN.ToString.Length > 2 Then
                    objTarget.Item(iRow, 3) = gdbRD("Dsyu").ToString
                End If
            End If

            ' Records with HontID 0 and Kigou "ｾﾝｻｰ" are shown with HontID 1500 and Kigou "W";
            ' only the grid changes, not the table.
            If CLngSafty(gdbRD("HontID").ToString) = 0 And gdbRD("Kigou").ToString = "ｾﾝｻｰ" Then
                objTarget.Item(iRow, 1) = 1500
                objTarget.Item(iRow, 4) = "W"
            End If

            ' Records with HontID 0 and Kigou "室外機" are shown with HontID 1600 and lower-case "w",
            ' which the later Kigou tests treat as a different code from "W".
            If CLngSafty(gdbRD("HontID").ToString) = 0 And gdbRD("Kigou").ToString = "室外機" Then
                objTarget.Item(iRow, 1) = 1600
                objTarget.Item(iRow, 4) = "w"
            End If

            iRow = iRow + 1

        End While
        gdbRD.Close()
        If mintBuzaiID > 0 Then

        End If

        ''23/04/29 added
        sRing = ""
        ' Second pass: rows with Kigou A, a, G or H whose Ring_Sw is 0 get 1 when GetRingPlate
        ' returns a non-blank value for their Hinban, and 9 when it is blank. Rows with any other
        ' Ring_Sw keep it.
        For iRow = 1 To objTarget.Rows.Count - 1
            If objTarget.Item(iRow, 4) = "A" Or objTarget.Item(iRow, 4) = "a" Or objTarget.Item(iRow, 4) = "G" Or objTarget.Item(iRow, 4) = "H" Then
                With objTarget
                    If CIntSafty(.Item(iRow, BuzaiIndex.Ring_Sw)) = 0 Then
                        sRing = GetRingPlate(.Item(iRow, BuzaiIndex.Hinban))
                        If Trim(sRing) <> "" Then
                            objTarget.Item(iRow, 19) = 1
                        Else
                            objTarget.Item(iRow, 19) = 9
                        End If
                    End If
                End With

            End If

        Next iRow

        strYB = ""
        ' Third pass: for Kigou K or U rows, the current column 3 value is looked up as Old_Hinban
        ' in MstHinS14, with single quotes doubled so the SQL literal stays intact. strYB is reset
        ' for each row, so a match never carries over to the next row.
        For iRow = 1 To objTarget.Rows.Count - 1
            If objTarget.Item(iRow, 4) = "K" Or objTarget.Item(iRow, 4) = "U" Then
                strYB = ""
                gcmdMst.CommandText = "select * " & "from MstHinS14 " & "WHERE Old_Hinban='" & Trim(objTarget.Item(iRow, 3)).Replace("'", "''") & "' ORDER BY Old_Hinban"
                gdbRDMst = gcmdMst.ExecuteReader
                If gdbRDMst.HasRows = False Then
                Else
                    ' The loop exits after the first record, so only the first New_Hinban found
                    ' replaces column 3; no match leaves the value unchanged.
                    While gdbRDMst.Read           'DBから読込
                        strYB = Trim(gdbRDMst("New_Hinban"))
                        Exit While
                    End While
                End If
                gdbRDMst.Close()
                If strYB <> "" Then
                    objTarget.Item(iRow, 3) = strYB
                End If
            End If
        Next iRow

        '2007.01.11 add
        Dim strFLOOR As String
        Dim intLevel As Short
        Dim strF0 As String

        intLevel = 0
        strFLOOR = ""
        strF0 = ""

        ' Fourth pass: FloorID 1 to 9 selects L_W.Floor_1 to Floor_9 and replaces column 12 when
        ' it differs. For example, FloorID 3 gives intLevel-1 = 2 and so Floor_3. FloorID 0, a
        ' negative value or one above 9 gives "" and keeps the FloorName read from the table.
        For iRow = 1 To objTarget.Rows.Count - 1
            intLevel = CIntSafty(objTarget.Item(iRow, BuzaiIndex.FloorID))
            strF0 = Trim(objTarget.Item(iRow, 12))

            strFLOOR = ""

            Select Case intLevel - 1
                Case 0
                    strFLOOR = L_W.Floor_1
                Case 1
                    strFLOOR = L_W.Floor_2
                Case 2
                    strFLOOR = L_W.Floor_3
                Case 3
                    strFLOOR = L_W.Floor_4
                Case 4
                    strFLOOR = L_W.Floor_5
                Case 5
                    strFLOOR = L_W.Floor_6
                Case 6
                    strFLOOR = L_W.Floor_7
                Case 7
                    strFLOOR = L_W.Floor_8
                Case 8
                    strFLOOR = L_W.Floor_9

                Case Else
                    strFLOOR = ""

            End Select
            If strFLOOR <> "" Then
                If strFLOOR <> strF0 Then
                    objTarget.Item(iRow, 12) = strFLOOR
                End If
            End If

        Next iRow
        ReadBuzaiData = True
        Exit Function

        On Error GoTo 0
    End Function

    '----------------------------------------------------------------------------------------------
    '   機能：										部材表にデータを設定する
    '
    '   返り値		                                True
    '
    '   機能説明	    部材データを部材表に設定する
    '
    '   更新日		    2002/02/12
    '----------------------------------------------------------------------------------------------
    Function ReadBuzaiDataYuatu(ByRef objTarget As C1FlexGrid) As Boolean

        Dim iRow As Short

        ' Follows the same read pattern as ReadBuzaiData but without skipping, remapping or later
        ' passes: every record of tblBuzaiYuatu becomes one grid row.
        ReadBuzaiDataYuatu = False

        objTarget.Rows.Count = 1              '初期化
        iRow = 1

        'SQLステートメントの設定
        gcmd.CommandText = "select * from tblBuzaiYuatu order by BuzaiID"

        gdbRD = gcmd.ExecuteReader

        While gdbRD.Read           'DBから読込

            objTarget.Rows.Add()

            ' Grid layout: column 0 is HontID and column 1 is BuzaiID, followed by four
            ' Buzai/BuHinban pairs in columns 2 to 9. Hinban values go through ToString, so a null
            ' shows as an empty string.
            objTarget.Item(iRow, 0) = gdbRD("HontID")
            objTarget.Item(iRow, 1) = gdbRD("BuzaiID")
            objTarget.Item(iRow, 2) = gdbRD("Buzai_1")
            objTarget.Item(iRow, 3) = gdbRD("BuHinban_1").ToString
            objTarget.Item(iRow, 4) = gdbRD("Buzai_2")
            objTarget.Item(iRow, 5) = gdbRD("BuHinban_2").ToString
            objTarget.Item(iRow, 6) = gdbRD("Buzai_3")
            objTarget.Item(iRow, 7) = gdbRD("BuHinban_3").ToString
            objTarget.Item(iRow, 8) = gdbRD("Buzai_4")
            objTarget.Item(iRow, 9) = gdbRD("BuHinban_4").ToString

            ' Buzai_GF is stored in the last column as an integer through CIntSafty.
            objTarget.Item(iRow, 10) = CIntSafty(gdbRD("Buzai_GF").ToString)


            iRow = iRow + 1

        End While
        gdbRD.Close()


        ReadBuzaiDataYuatu = True
        Exit Function

        On Error GoTo 0
    End Function

    Function ReadBuzaiDataQhi24(ByRef objTarget As C1FlexGrid) As Boolean

        Dim iRow As Short

        ' Fills the grid from tblBuzaiQhi24 with the same clear-read-append pattern: 15 columns
        ' per record.
        ReadBuzaiDataQhi24 = False

        objTarget.Rows.Count = 1              '初期化
        iRow = 1

        'SQLステートメントの設定
        gcmd.CommandText = "select * from tblBuzaiQhi24 order by BuzaiID"

        gdbRD = gcmd.ExecuteReader

        While gdbRD.Read           'DBから読込

            objTarget.Rows.Add()

            objTarget.Item(iRow, 0) = gdbRD("HontID")
            objTarget.Item(iRow, 1) = gdbRD("BuzaiID")
            ' Q0, QY and Q1 are stored as text, so a null field shows as an empty string rather
            ' than DBNull.
            objTarget.Item(iRow, 2) = gdbRD("Q0").ToString
            objTarget.Item(iRow, 3) = gdbRD("QY").ToString
            objTarget.Item(iRow, 4) = gdbRD("Q1").ToString

            ' Five Buzai/BuHinban pairs follow in columns 5 to 14, one column further right per
            ' field than the pairs in ReadBuzaiDataYuatu.
            objTarget.Item(iRow, 5) = gdbRD("Buzai_1")
            objTarget.Item(iRow, 6) = gdbRD("BuHinban_1").ToString
            objTarget.Item(iRow, 7) = gdbRD("Buzai_2")
            objTarget.Item(iRow, 8) = gdbRD("BuHinban_2").ToString
            objTarget.Item(iRow, 9) = gdbRD("Buzai_3")
            objTarget.Item(iRow, 10) = gdbRD("BuHinban_3").ToString
            objTarget.Item(iRow, 11) = gdbRD("Buzai_4")
            objTarget.Item(iRow, 12) = gdbRD("BuHinban_4").ToString
            objTarget.Item(iRow, 13) = gdbRD("Buzai_5")
            objTarget.Item(iRow, 14) = gdbRD("BuHinban_5").ToString


            iRow = iRow + 1

        End While
        ' Closing gdbRD frees the shared reader so that the next query on gcmd can open it again.
        gdbRD.Close()


        ReadBuzaiDataQhi24 = True
        Exit Function

        On Error GoTo 0
    End Function

End Module
