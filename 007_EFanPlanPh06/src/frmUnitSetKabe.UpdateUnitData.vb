' Copies the edits made in this form's grids flexKabe and flexKabeY back into the main form's
' grids flexBuzai, flexPoint, flexSystem and flexBuzaiYuatu, and into the drawing shapes held in
' mcolZukeis. A first pass over flexKabe adds or removes the E/F and R part rows under each unit
' whose HooMD is 1, and sets Flg to 1 on every row. A second pass then writes part numbers, apply
' class, floor code, coordinates and switch setting for each flagged flexKabe row. A third pass
' does the same for flagged flexKabeY rows and also fills flexBuzaiYuatu. Rows are matched across
' grids by looking up ID values with FindRow where they are used, and shape text is edited by
' selecting the shape for an ID, changing it and then clearing every selection.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Public Class frmUnitSetKabe
    Inherits System.Windows.Forms.Form

    '機器データのシステムユニットデータ更新
    Private Sub UpdateUnitData()
        Dim intRow As Short = 0
        ' These variables are Short even where named lng, so under Option Strict Off every ID,
        ' flag or coordinate read from a grid cell must fit in -32768 to 32767, or the implicit
        ' conversion throws.
        Dim lngKikiID As Short = 0
        Dim lngBuzaiKikiID As Short = 0
        Dim lngBuzaiID As Short = 0
        Dim intSyori As Short
        Dim intBuzaiRow As Short
        Dim strHooPN As String = ""
        Dim strBuzai As String
        Dim strDataArr() As String
        Dim strHooMD As String
        Dim strKabe As String
        Dim strRyuryoKeisan As String = ""
        Dim lngHikiRow As Short = 0
        Dim elmZukei As Zukei = Nothing
        ' The array starts empty and is passed to SplitStringByDelimiter each time a shape's comma
        ' text is edited.
        ReDim strDataArr(-1)
        Dim lngMyFlgRow As Short = 0
        Dim lngBuzaiRow As Short = 0
        intSyori = 0
        Dim i As Short = 0
        strHooMD = ""
        strKabe = ""
        Dim strHoodY As Short = 0
        Dim lngFloor As Short = 0
        Dim lngKikiRow As Short = -1
        Dim lngDuctRow As Short = -1
        intBuzaiRow = 0
        strBuzai = ""
        Dim lngDataCnt As Short
        Dim lngShisakuID As Short
        Dim lngYuryo As Short
        Dim lngStartX As Short
        Dim lngStartY As Short
        Dim intInOut As Short

        ' First pass, starting at row 1 because row 0 of a C1FlexGrid is the fixed header row.
        For intRow = 1 To flexKabe.Rows.Count - 1

            ' Only rows with HooMD 1 change the structure of flexBuzai, but the Flg assignment at
            ' the bottom of the loop still runs for every row.
            If flexKabe.Item(intRow, KabeIndex.HooMD) = 1 Then

                lngKikiID = flexKabe.Item(intRow, KabeIndex.ID)
                strBuzai = flexKabe.Item(intRow, KabeIndex.Ducting)
                strHooMD = flexKabe.Item(intRow, KabeIndex.Hinban)
                strKabe = flexKabe.Item(intRow, KabeIndex.HoodName)

                strHoodY = flexKabe.Item(intRow, KabeIndex.HoodY)
                lngShisakuID = 0
                lngYuryo = 0
                lngStartX = 0
                lngStartY = 0

                ' FindRow searches from row 1 in the ID column, case-insensitive, full match,
                ' without wrapping, and returns -1 when nothing matches. The unit's own part row
                ' is the one whose ID equals the unit ID.
                lngMyFlgRow = frmMain.flexBuzai.FindRow(lngKikiID, 1, BuzaiIndex.ID, False, True, False)

                If lngMyFlgRow <> -1 Then
                    ' These values come from the unit's own row, so the rows inserted below
                    ' inherit them. When no row is found they stay at the zeros set above.
                    lngBuzaiKikiID = frmMain.flexBuzai.Item(lngMyFlgRow, BuzaiIndex.KikiID)
                    lngShisakuID = frmMain.flexBuzai.Item(lngMyFlgRow, BuzaiIndex.ShisakuID)
                    lngYuryo = frmMain.flexBuzai.Item(lngMyFlgRow, BuzaiIndex.Yuryo)
                    lngStartX = frmMain.flexBuzai.Item(lngMyFlgRow, BuzaiIndex.ZumenStartX)
                    lngStartY = frmMain.flexBuzai.Item(lngMyFlgRow, BuzaiIndex.ZumenStartY)
                End If

                ' A hood name with no part number means the unit's existing E/F and R rows are
                ' removed.
                If strKabe <> "" And strHooMD = "" And lngMyFlgRow <> -1 Then

                    lngBuzaiID = flexKabe.Item(intRow, KabeIndex.HooID)
                    lngKikiRow = -1
                    lngDuctRow = -1

                    ' Scans every flexBuzai row that shares the owner's KikiID and keeps the ID
                    ' values, not row indexes, of the E/F row and the R row. For example, rows
                    ' with KikiID 5 that hold an E row with ID 12 and an R row with ID 13 leave
                    ' lngKikiRow 12 and lngDuctRow 13, and the loop exits once both are set.
                    For intBuzaiRow = 1 To frmMain.flexBuzai.Rows.Count - 1

                        If frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.KikiID) = lngBuzaiKikiID Then

                            If frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.ZKBN) = "E" Or frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.ZKBN) = "F" Then
                                lngKikiRow = frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.ID)
                            End If

                            If frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.ZKBN) = "R" Then
                                lngDuctRow = frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.ID)
                            End If

                            If lngKikiRow > 0 And lngDuctRow > 0 Then
                                Exit For
                            End If
                        End If
                    Next

                    ' Nothing is removed unless an E/F row was found, and the R row is removed
                    ' only inside that branch. Each row is found again by ID just before removal,
                    ' because RemoveItem shifts the indexes of the rows below it.
                    If lngKikiRow > 0 Then
                        intBuzaiRow = frmMain.flexBuzai.FindRow(lngKikiRow, 1, BuzaiIndex.ID, False, True, False)
                        If intBuzaiRow <> -1 Then
                            frmMain.flexBuzai.RemoveItem(intBuzaiRow)
                        End If

                        If lngDuctRow > 0 Then
                            intBuzaiRow = frmMain.flexBuzai.FindRow(lngDuctRow, 1, BuzaiIndex.ID, False, True, False)
                            If intBuzaiRow <> -1 Then
                                frmMain.flexBuzai.RemoveItem(intBuzaiRow)
                            End If
                        End If

                        ' The flexPoint row whose KikiID equals the removed E/F row's ID is
                        ' deleted with it.
                        intBuzaiRow = frmMain.flexPoint.FindRow(lngKikiRow, 1, PointIndex.KikiID, False, True, False)
                        If intBuzaiRow <> -1 Then
                            frmMain.flexPoint.RemoveItem(intBuzaiRow)
                        End If

                    End If
                End If

                ' The opposite case: a part number with no hood name inserts a new E/F row and a
                ' new R row under the owner.
                If strKabe = "" And strHooMD <> "" Then
                    ' When the owner has no row in flexBuzai, nothing is inserted.
                    If lngMyFlgRow = -1 Then

                    Else
                        ' basSetDuctA.mintBuzaiID is a counter shared outside this form and is
                        ' incremented before each use. For example, a counter at 40 gives the E/F
                        ' row ID 41 and the R row ID 42, and the counter is left at 42.
                        basSetDuctA.mintBuzaiID = basSetDuctA.mintBuzaiID + 1
                        ' Inserting at the owner's index plus one places the new row directly
                        ' under the owner and pushes the rows below down.
                        lngKikiRow = lngMyFlgRow + 1

                        frmMain.flexBuzai.Rows.Insert(lngKikiRow)

                        frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.ShisakuID) = lngShisakuID
                        frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.KikiID) = lngBuzaiKikiID
                        frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.ID) = basSetDuctA.mintBuzaiID
                        frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.Hinban) = Trim(strHooMD)

                        ' The flag derived from the Ducting text chooses the kind of row: GetInOut
                        ' results 1 and 3 give ZKBN "E" with ZSFKBN1 "OA", and any other result
                        ' gives "F" with "EA".
                        intInOut = basKikiFlg_N.GetInOut(basSetData.GetKikiFlg_N(strBuzai))
                        Select Case intInOut

                            Case 1, 3
                                frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.ZKBN) = "E"
                                frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.ZSFKBN1) = "OA"
                            Case Else
                                frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.ZKBN) = "F"
                                frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.ZSFKBN1) = "EA"
                        End Select

                        frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.Yuryo) = lngYuryo
                        frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.ZumenStartX) = lngStartX
                        frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.ZumenStartY) = lngStartY

                        ' The new ID is stored back in HooID so that the HoodY branch of the
                        ' second pass finds this row by ID.
                        flexKabe.Item(intRow, KabeIndex.HooID) = basSetDuctA.mintBuzaiID

                        basSetDuctA.mintBuzaiID = basSetDuctA.mintBuzaiID + 1

                        ' Owner plus two is just below the E/F row inserted a moment ago, so the
                        ' rows end up in the order owner, E/F, R.
                        lngDuctRow = lngMyFlgRow + 2

                        frmMain.flexBuzai.Rows.Insert(lngDuctRow)

                        frmMain.flexBuzai.Item(lngDuctRow, BuzaiIndex.ShisakuID) = lngShisakuID
                        frmMain.flexBuzai.Item(lngDuctRow, BuzaiIndex.KikiID) = lngBuzaiKikiID
                        frmMain.flexBuzai.Item(lngDuctRow, BuzaiIndex.ID) = basSetDuctA.mintBuzaiID

                        ' The R row gets the fixed text "Z0" in both Hinban and Tani. It receives
                        ' no start coordinates.
                        frmMain.flexBuzai.Item(lngDuctRow, BuzaiIndex.Hinban) = "Z0"
                        frmMain.flexBuzai.Item(lngDuctRow, BuzaiIndex.ZKBN) = "R"
                        frmMain.flexBuzai.Item(lngDuctRow, BuzaiIndex.Yuryo) = lngYuryo

                        frmMain.flexBuzai.Item(lngDuctRow, BuzaiIndex.Tani) = "Z0"
                    End If
                End If
            End If
            ' This runs for every data row whatever its HooMD value, so it marks the whole grid
            ' for the second pass.
            flexKabe.Item(intRow, KabeIndex.Flg) = 1
        Next

        Dim strHoodPN As String = ""

        ' Second pass. The first pass has just set Flg to 1 on every row, so the test below passes
        ' for each row of flexKabe.
        For intRow = 1 To flexKabe.Rows.Count - 1

            If flexKabe.Item(intRow, KabeIndex.Flg) = 1 Then
                lngKikiID = flexKabe.Item(intRow, KabeIndex.ID)

                If flexKabe.Item(intRow, KabeIndex.HooMD) = 1 Then

                    ' The HooPN part number is looked up in tbl_Hontai. Embedded single quotes are
                    ' doubled so the SQL string literal stays intact.
                    strHooPN = flexKabe.Item(intRow, KabeIndex.HooPN)
                    strHoodPN = ""
                    gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & strHooPN.Replace("'", "''") & "' Order by MainPN"
                    gdbRDMst = gcmdMst.ExecuteReader
                    ' If several records match, the last one read wins. Hinmei2 is preferred and
                    ' Hinmei1 is used when it is blank. With no match, strHoodPN stays empty and
                    ' MainHinmei1 is left as it was.
                    While gdbRDMst.Read
                        strHoodPN = Trim(gdbRDMst.Item("Hinmei2").ToString)
                        If strHoodPN = "" Then
                            strHoodPN = Trim(gdbRDMst.Item("Hinmei1").ToString)
                        End If
                    End While
                    ' The shared global reader is closed before the next row runs the shared
                    ' command gcmdMst again.
                    gdbRDMst.Close()

                    ' The unit's own part row in flexBuzai takes HooPN as its Hinban.
                    lngHikiRow = frmMain.flexBuzai.FindRow(lngKikiID, 1, BuzaiIndex.ID, False, True, False)

                    If lngHikiRow = -1 Then

                    Else
                        frmMain.flexBuzai.Item(lngHikiRow, BuzaiIndex.Hinban) = strHooPN
                    End If

                    ' flexSystem is keyed by its KikiID column, not by ID as flexBuzai is.
                    lngMyFlgRow = frmMain.flexSystem.FindRow(lngKikiID, 1, SystemIndex.KikiID, False, True, False)

                    If lngMyFlgRow <> -1 Then
                        frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.MainHinban) = flexKabe.Item(intRow, KabeIndex.HooPN)
                        frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.HooPN) = flexKabe.Item(intRow, KabeIndex.HooPN_Buzai)

                        If Not strHoodPN = "" Then
                            frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.MainHinmei1) = strHoodPN
                        End If

                        ' The last row has no following row, so the companion check is skipped
                        ' there to avoid reading past the grid.
                        If lngMyFlgRow = frmMain.flexSystem.Rows.Count - 1 Then
                        Else
                            ' A next row whose Tani is "*局所", following a row whose Local_Sw
                            ' column (indexed through basSetDuctA.HontaiIndex) is 1, is treated as
                            ' this unit's companion row and receives the same part numbers and
                            ' name.
                            If CIntSafty(frmMain.flexSystem.Item(lngMyFlgRow, basSetDuctA.HontaiIndex.Local_Sw)) = 1 And frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.Tani) = "*局所" Then
                                frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.MainHinban) = flexKabe.Item(intRow, KabeIndex.HooPN)
                                frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.HooPN) = flexKabe.Item(intRow, KabeIndex.HooPN_Buzai)
                                If Not strHoodPN = "" Then
                                    frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.MainHinmei1) = strHoodPN
                                End If

                            End If
                        End If
                    End If

                    ' After ZukeiSelectMode runs for the unit ID, the loop takes the first shape
                    ' whose blnSelect is True. intSyori receives that shape's intType and serves
                    ' only as a found flag, with -1 meaning no shape was selected.
                    ZukeiSelectMode(lngKikiID)

                    intSyori = -1
                    For Each elmZukei In mcolZukeis
                        If elmZukei.blnSelect = True Then
                            intSyori = elmZukei.intType
                            Exit For
                        End If
                    Next

                    If intSyori = -1 Then

                    Else
                        ' The shape text is split on commas and edited only when it has more than
                        ' one field. Field 7, the eighth field, and strHinban take the part
                        ' number, and the fields are joined again with no trailing comma. For
                        ' example, "a,b,c,d,e,f,g,OLD,i" becomes "a,b,c,d,e,f,g,NEW,i".
                        lngDataCnt = basCommon.SplitStringByDelimiter(elmZukei.strStrings, strDataArr, ",")

                        If lngDataCnt <= 1 Then

                        Else
                            elmZukei.strHinban = strHooPN

                            strDataArr(7) = strHooPN

                            elmZukei.strStrings = ""

                            For i = 0 To lngDataCnt - 1
                                elmZukei.strStrings = elmZukei.strStrings & strDataArr(i)
                                If i = lngDataCnt - 1 Then

                                Else
                                    elmZukei.strStrings = elmZukei.strStrings & ","
                                End If
                            Next
                        End If
                    End If

                    ' Every selection is cleared so the next ZukeiSelectMode call starts from none
                    ' selected. mcolZukeis is indexed from 1, and setting elmZukei to Nothing only
                    ' drops the local reference.
                    For i = 1 To mcolZukeis.Count
                        elmZukei = mcolZukeis(i)
                        If elmZukei.blnSelect Then
                            elmZukei.blnSelect = False
                        End If
                        elmZukei = Nothing
                    Next
                End If

                ' HoodY 0 updates the hood part row found through HooID, which may have been set
                ' in the first pass. That row and its shape take the text from the Hinban column.
                If flexKabe.Item(intRow, KabeIndex.HoodY) = 0 Then
                    lngBuzaiID = flexKabe.Item(intRow, KabeIndex.HooID)
                    strHooPN = flexKabe.Item(intRow, KabeIndex.Hinban)
                    lngHikiRow = frmMain.flexBuzai.FindRow(lngBuzaiID, 1, BuzaiIndex.ID, False, True, False)
                    If lngHikiRow = -1 Then

                    Else
                        frmMain.flexBuzai.Item(lngHikiRow, BuzaiIndex.Hinban) = strHooPN
                    End If

                    ZukeiSelectMode(lngBuzaiID)

                    intSyori = -1

                    For Each elmZukei In mcolZukeis
                        If elmZukei.blnSelect = True Then
                            intSyori = elmZukei.intType
                            Exit For
                        End If
                    Next

                    If intSyori = -1 Then

                    Else
                        lngDataCnt = basCommon.SplitStringByDelimiter(elmZukei.strStrings, strDataArr, ",")

                        If lngDataCnt <= 1 Then

                        Else
                            elmZukei.strHinban = strHooPN

                            strDataArr(7) = strHooPN

                            elmZukei.strStrings = ""

                            For i = 0 To lngDataCnt - 1
                                elmZukei.strStrings = elmZukei.strStrings & strDataArr(i)
                                If i = lngDataCnt - 1 Then

                                Else
                                    elmZukei.strStrings = elmZukei.strStrings & ","
                                End If
                            Next
                        End If
                    End If

                    For i = 1 To mcolZukeis.Count
                        elmZukei = mcolZukeis(i)
                        If elmZukei.blnSelect Then
                            elmZukei.blnSelect = False
                        End If
                        elmZukei = Nothing
                    Next
                End If

                ' A Dim with an initializer inside the loop body runs again on every row, so
                ' lngHoodSW restarts at 0. It becomes 1 only when a companion local row follows
                ' the unit's flexSystem row.
                Dim lngHoodSW As Short = 0

                lngMyFlgRow = frmMain.flexSystem.FindRow(lngKikiID, 1, SystemIndex.KikiID, False, True, False)

                If lngMyFlgRow <> -1 Then
                    ' Tani takes the ApplyKbn text as it is.
                    frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.Tani) = flexKabe.Item(intRow, KabeIndex.ApplyKbn)

                    ' ID becomes 0 when CIntSafty of ApplyKbn is above 50, for example 60, and
                    ' becomes 1 when the text is "個別". Any other value leaves ID unchanged.
                    If CIntSafty(flexKabe.Item(intRow, KabeIndex.ApplyKbn)) > 50 Then
                        frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.ID) = 0
                    Else
                        If flexKabe.Item(intRow, KabeIndex.ApplyKbn) = "個別" Then
                            frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.ID) = 1
                        End If
                    End If


                    If lngMyFlgRow = frmMain.flexSystem.Rows.Count - 1 Then
                    Else
                        If CIntSafty(frmMain.flexSystem.Item(lngMyFlgRow, basSetDuctA.HontaiIndex.Local_Sw)) = 1 And frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.Tani) = "*局所" Then
                            lngHoodSW = 1
                            ' The companion row takes the same ID value as the unit's row.
                            frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.ID) = frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.ID)
                        End If

                    End If

                End If


                ' The array is declared with upper bound 9, so it has ten slots, of which only 0
                ' to 8 are filled. It is a new array for each row.
                Dim strKABEFLOOR(9) As String

                Dim lngFloorKbn As Short
                Dim strCboFloor As String
                Dim lngHoodID As Short
                Dim strSwitch As String


                strKABEFLOOR(0) = L_W.Floor_1
                strKABEFLOOR(1) = L_W.Floor_2
                strKABEFLOOR(2) = L_W.Floor_3
                strKABEFLOOR(3) = L_W.Floor_4
                strKABEFLOOR(4) = L_W.Floor_5
                strKABEFLOOR(5) = L_W.Floor_6
                strKABEFLOOR(6) = L_W.Floor_7
                strKABEFLOOR(7) = L_W.Floor_8
                strKABEFLOOR(8) = L_W.Floor_9

                lngBuzaiRow = frmMain.flexBuzai.FindRow(lngKikiID, 1, BuzaiIndex.ID, False, True, False)

                If lngBuzaiRow <> -1 Then
                    ' ZumenBuzai1 keeps the raw floor text, while ZumenBuzai1Kbn receives the
                    ' numeric code worked out below.
                    frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBuzai1) = flexKabe.Item(intRow, KabeIndex.Floor)

                    strCboFloor = Trim(flexKabe.Item(intRow, KabeIndex.Floor))
                    lngFloorKbn = 0
                    ' The floor code is the 1-based position of the trimmed text in the table.
                    ' Text equal to L_W.Floor_3 sits at index 2 and gives code 3. Text that
                    ' matches no entry leaves 0, and then neither floor-code column is written.
                    For i = 0 To 8
                        If Trim(strCboFloor) = Trim(strKABEFLOOR(i)) Then
                            lngFloorKbn = i + 1
                            Exit For
                        End If
                    Next
                    If lngFloorKbn > 0 Then
                        frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBuzai1Kbn) = lngFloorKbn

                        If lngMyFlgRow <> -1 Then frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.Floor) = lngFloorKbn
                        ' lngHoodSW can be 1 only when the unit's flexSystem row was found and a
                        ' next row exists, so the write to the following row has a target.
                        If lngHoodSW = 1 Then
                            frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.Floor) = lngFloorKbn
                        End If
                    End If

                    ' LTrim removes only leading spaces from the reservation ID. The same value
                    ' goes to SystemHin in flexSystem.
                    frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBuzai1YoyakuNo) = LTrim(flexKabe.Item(intRow, KabeIndex.YoyakuID))

                    frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBuzai2) = flexKabe.Item(intRow, KabeIndex.Buzai)

                    If lngMyFlgRow <> -1 Then frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.SystemHin) = LTrim(flexKabe.Item(intRow, KabeIndex.YoyakuID))
                    frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenStartX) = flexKabe.Item(intRow, KabeIndex.StartX)
                    frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenStartY) = flexKabe.Item(intRow, KabeIndex.StartY)

                    ' The HoodMD and HoodPN columns of flexSystem receive the start X and start Y
                    ' values, and the companion row copies them below.
                    If lngMyFlgRow <> -1 Then frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.HoodMD) = flexKabe.Item(intRow, KabeIndex.StartX)
                    If lngMyFlgRow <> -1 Then frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.HoodPN) = flexKabe.Item(intRow, KabeIndex.StartY)

                    If lngHoodSW = 1 Then
                        frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.SystemHin) = frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.SystemHin)
                        frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.HoodMD) = frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.HoodMD)
                        frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.HoodPN) = frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.HoodPN)
                    End If
                    lngKikiRow = 0
                    ' When HoodID converts to a positive number, the hood's part row is moved to
                    ' the same start coordinates as the unit. A value of 0 or less skips this
                    ' step.
                    lngHoodID = CIntSafty(flexKabe.Item(intRow, KabeIndex.HoodID))

                    If lngHoodID > 0 Then
                        lngKikiRow = frmMain.flexBuzai.FindRow(lngHoodID, 1, BuzaiIndex.ID, False, True, False)
                        If lngKikiRow = -1 Then

                        Else
                            frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.ZumenStartX) = flexKabe.Item(intRow, KabeIndex.StartX)
                            frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.ZumenStartY) = flexKabe.Item(intRow, KabeIndex.StartY)
                        End If
                    End If

                End If

                ' The unit's part row is looked up by ID again, for the switch columns.
                lngBuzaiRow = frmMain.flexBuzai.FindRow(lngKikiID, 1, BuzaiIndex.ID, False, True, False)
                If lngBuzaiRow = -1 Then

                Else

                    strSwitch = ""

                    ' A blank SW_Text clears the switch: ZumenBc becomes 0 and ZumenBuzai3 becomes
                    ' empty. Otherwise ZumenBuzai3 takes the trimmed SW_F text, and ZumenBc is 1
                    ' only when that text is exactly "スイッチなし".
                    If Trim(flexKabe.Item(intRow, KabeIndex.SW_Text)) = "" Then
                        strSwitch = ""
                        frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBc) = 0
                        frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBuzai3) = ""
                    Else
                        strSwitch = Trim(flexKabe.Item(intRow, KabeIndex.SW_F))
                        If strSwitch = "スイッチなし" Then
                            frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBc) = 1
                        Else
                            frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBc) = 0
                        End If

                        frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBuzai3) = strSwitch
                    End If
                End If
            End If
        Next

        'KABE Y  START
        '機器データのシステムユニットデータ更新
        For intRow = 1 To flexKabeY.Rows.Count - 1

            ' Third pass, over flexKabeY. This method does not set Flg on flexKabeY, so only rows
            ' already flagged before the call are handled. It repeats the second pass's steps
            ' without the HooMD master lookup and then fills the flexBuzaiYuatu row.
            If flexKabeY.Item(intRow, KabeIndexY.Flg) = 1 Then

                lngKikiID = flexKabeY.Item(intRow, KabeIndexY.ID)

                ' Same HoodY 0 handling as in the second pass: the hood part row found through
                ' HooID and its shape take the Hinban text.
                If flexKabeY.Item(intRow, KabeIndexY.HoodY) = 0 Then
                    lngBuzaiID = flexKabeY.Item(intRow, KabeIndexY.HooID)
                    strHooPN = flexKabeY.Item(intRow, KabeIndexY.Hinban)
                    lngHikiRow = frmMain.flexBuzai.FindRow(lngBuzaiID, 1, BuzaiIndex.ID, False, True, False)
                    If lngHikiRow = -1 Then

                    Else
                        frmMain.flexBuzai.Item(lngHikiRow, BuzaiIndex.Hinban) = strHooPN
                    End If

                    ' The shape for the hood part ID is selected, its field 7 and strHinban are
                    ' rewritten when it has more than one field, and every selection is cleared.
                    ZukeiSelectMode(lngBuzaiID)

                    intSyori = -1

                    For Each elmZukei In mcolZukeis
                        If elmZukei.blnSelect = True Then
                            intSyori = elmZukei.intType
                            Exit For
                        End If
                    Next

                    If intSyori = -1 Then

                    Else
                        lngDataCnt = basCommon.SplitStringByDelimiter(elmZukei.strStrings, strDataArr, ",")

                        If lngDataCnt <= 1 Then

                        Else
                            elmZukei.strHinban = strHooPN

                            strDataArr(7) = strHooPN

                            elmZukei.strStrings = ""

                            For i = 0 To lngDataCnt - 1
                                elmZukei.strStrings = elmZukei.strStrings & strDataArr(i)
                                If i = lngDataCnt - 1 Then

                                Else
                                    elmZukei.strStrings = elmZukei.strStrings & ","
                                End If
                            Next
                        End If
                    End If

                    For i = 1 To mcolZukeis.Count
                        elmZukei = mcolZukeis(i)
                        If elmZukei.blnSelect Then
                            elmZukei.blnSelect = False
                        End If
                        elmZukei = Nothing
                    Next
                End If

                Dim lngHoodSW As Short = 0

                ' The apply class and ID are written exactly as in the second pass, including the
                ' copy to a "*局所" companion row.
                lngMyFlgRow = frmMain.flexSystem.FindRow(lngKikiID, 1, SystemIndex.KikiID, False, True, False)

                If lngMyFlgRow <> -1 Then

                    frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.Tani) = flexKabeY.Item(intRow, KabeIndexY.ApplyKbn)

                    If CIntSafty(flexKabeY.Item(intRow, KabeIndexY.ApplyKbn)) > 50 Then
                        frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.ID) = 0
                    Else
                        If flexKabeY.Item(intRow, KabeIndexY.ApplyKbn) = "個別" Then
                            frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.ID) = 1
                        End If
                    End If


                    If lngMyFlgRow = frmMain.flexSystem.Rows.Count - 1 Then
                    Else
                        If CIntSafty(frmMain.flexSystem.Item(lngMyFlgRow, basSetDuctA.HontaiIndex.Local_Sw)) = 1 And frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.Tani) = "*局所" Then
                            lngHoodSW = 1
                            frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.ID) = frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.ID)

                        End If

                    End If
                End If

                Dim strKABEFLOOR(9) As String

                Dim lngFloorKbn As Short
                Dim strCboFloor As String
                Dim lngHoodID As Short
                Dim strSwitch As String


                ' The floor table is filled from the nine L_W.Floor entries, giving codes 1 to 9
                ' as in the second pass.
                strKABEFLOOR(0) = L_W.Floor_1
                strKABEFLOOR(1) = L_W.Floor_2
                strKABEFLOOR(2) = L_W.Floor_3
                strKABEFLOOR(3) = L_W.Floor_4
                strKABEFLOOR(4) = L_W.Floor_5
                strKABEFLOOR(5) = L_W.Floor_6
                strKABEFLOOR(6) = L_W.Floor_7
                strKABEFLOOR(7) = L_W.Floor_8
                strKABEFLOOR(8) = L_W.Floor_9

                lngBuzaiRow = frmMain.flexBuzai.FindRow(lngKikiID, 1, BuzaiIndex.ID, False, True, False)

                If lngBuzaiRow <> -1 Then
                    frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBuzai1) = flexKabeY.Item(intRow, KabeIndexY.Floor)

                    ' An unmatched floor text leaves lngFloorKbn at 0, and neither floor-code
                    ' column is written.
                    strCboFloor = Trim(flexKabeY.Item(intRow, KabeIndexY.Floor))
                    lngFloorKbn = 0
                    For i = 0 To 8
                        If Trim(strCboFloor) = Trim(strKABEFLOOR(i)) Then
                            lngFloorKbn = i + 1
                            Exit For
                        End If
                    Next
                    If lngFloorKbn > 0 Then
                        frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBuzai1Kbn) = lngFloorKbn

                        frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.Floor) = lngFloorKbn
                        If lngHoodSW = 1 Then
                            frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.Floor) = lngFloorKbn
                        End If
                    End If

                    frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBuzai1YoyakuNo) = LTrim(flexKabeY.Item(intRow, KabeIndexY.YoyakuID))

                    frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBuzai2) = flexKabeY.Item(intRow, KabeIndexY.Buzai)

                    ' SystemHin, HoodMD and HoodPN take the same values as in the second pass,
                    ' with HoodMD and HoodPN holding the start X and Y.
                    frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.SystemHin) = LTrim(flexKabeY.Item(intRow, KabeIndexY.YoyakuID))

                    frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenStartX) = flexKabeY.Item(intRow, KabeIndexY.StartX)
                    frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenStartY) = flexKabeY.Item(intRow, KabeIndexY.StartY)

                    frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.HoodMD) = flexKabeY.Item(intRow, KabeIndexY.StartX)
                    frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.HoodPN) = flexKabeY.Item(intRow, KabeIndexY.StartY)

                    If lngHoodSW = 1 Then
                        frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.SystemHin) = frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.SystemHin)
                        frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.HoodMD) = frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.HoodMD)
                        frmMain.flexSystem.Item(lngMyFlgRow + 1, SystemIndex.HoodPN) = frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.HoodPN)
                    End If
                    lngKikiRow = 0
                    ' A positive HoodID moves the hood's part row to the unit's start coordinates.
                    lngHoodID = CIntSafty(flexKabeY.Item(intRow, KabeIndexY.HoodID))

                    If lngHoodID > 0 Then
                        lngKikiRow = frmMain.flexBuzai.FindRow(lngHoodID, 1, BuzaiIndex.ID, False, True, False)
                        If lngKikiRow = -1 Then

                        Else
                            frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.ZumenStartX) = flexKabeY.Item(intRow, KabeIndexY.StartX)
                            frmMain.flexBuzai.Item(lngKikiRow, BuzaiIndex.ZumenStartY) = flexKabeY.Item(intRow, KabeIndexY.StartY)
                        End If
                    End If

                End If

                lngBuzaiRow = frmMain.flexBuzai.FindRow(lngKikiID, 1, BuzaiIndex.ID, False, True, False)
                If lngBuzaiRow = -1 Then

                Else

                    strSwitch = ""

                    ' The switch columns follow the same rule as the second pass: ZumenBc is 1
                    ' only for the exact text "スイッチなし", and both columns are cleared when SW_Text
                    ' is blank.
                    If Trim(flexKabeY.Item(intRow, KabeIndexY.SW_Text)) = "" Then
                        strSwitch = ""
                        frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBc) = 0
                        frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBuzai3) = ""
                    Else
                        strSwitch = Trim(flexKabeY.Item(intRow, KabeIndexY.SW_F))
                        If strSwitch = "スイッチなし" Then
                            frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBc) = 1
                        Else
                            frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBc) = 0
                        End If

                        frmMain.flexBuzai.Item(lngBuzaiRow, BuzaiIndex.ZumenBuzai3) = strSwitch
                    End If
                End If
                'YUATU　START
                lngBuzaiRow = frmMain.flexBuzaiYuatu.FindRow(lngKikiID, 1, Buzai_Yuatu_index.KikiID, False, True, False)
                ' A unit with no flexBuzaiYuatu row gets a new one. Its ShisakuID column takes the
                ' KikiID of the unit's flexBuzai row, or 0 when that row is missing.
                If lngBuzaiRow = -1 Then
                    lngBuzaiKikiID = 0
                    lngHikiRow = frmMain.flexBuzai.FindRow(lngKikiID, 1, BuzaiIndex.ID, False, True, False)
                    If lngHikiRow <> -1 Then
                        lngBuzaiKikiID = frmMain.flexBuzai.Item(lngHikiRow, BuzaiIndex.KikiID)
                    End If
                    With frmMain.flexBuzaiYuatu.Rows
                        ' Raising Rows.Count by one appends a blank row at the end, so the new
                        ' row's index is Count minus one.
                        .Count += 1
                        lngBuzaiRow = frmMain.flexBuzaiYuatu.Rows.Count - 1
                        frmMain.flexBuzaiYuatu.Item(lngBuzaiRow, Buzai_Yuatu_index.ShisakuID) = lngBuzaiKikiID
                        frmMain.flexBuzaiYuatu.Item(lngBuzaiRow, Buzai_Yuatu_index.KikiID) = lngKikiID

                    End With

                End If

                ' Each of the four flag columns is always written with CIntSafty of its Buzai_n
                ' cell. The matching name column is written only when the flag is 1, so a 0 flag
                ' keeps whatever name was already there. The names come from BuzaiHinban, Bunrui,
                ' FloorLevel and FloorHigh, in that order.
                frmMain.flexBuzaiYuatu.Item(lngBuzaiRow, Buzai_Yuatu_index.F_BuzaiHIN_1) = CIntSafty(flexKabeY.Item(intRow, KabeIndexY.Buzai_1))
                If CIntSafty(flexKabeY.Item(intRow, KabeIndexY.Buzai_1)) = 1 Then
                    frmMain.flexBuzaiYuatu.Item(lngBuzaiRow, Buzai_Yuatu_index.F_BuzaiMEI_1) = Trim(flexKabeY.Item(intRow, KabeIndexY.BuzaiHinban))
                End If
                frmMain.flexBuzaiYuatu.Item(lngBuzaiRow, Buzai_Yuatu_index.F_BuzaiHIN_2) = CIntSafty(flexKabeY.Item(intRow, KabeIndexY.Buzai_2))
                If CIntSafty(flexKabeY.Item(intRow, KabeIndexY.Buzai_2)) = 1 Then
                    frmMain.flexBuzaiYuatu.Item(lngBuzaiRow, Buzai_Yuatu_index.F_BuzaiMEI_2) = Trim(flexKabeY.Item(intRow, KabeIndexY.Bunrui))
                End If
                frmMain.flexBuzaiYuatu.Item(lngBuzaiRow, Buzai_Yuatu_index.F_BuzaiHIN_3) = CIntSafty(flexKabeY.Item(intRow, KabeIndexY.Buzai_3))
                If CIntSafty(flexKabeY.Item(intRow, KabeIndexY.Buzai_3)) = 1 Then
                    frmMain.flexBuzaiYuatu.Item(lngBuzaiRow, Buzai_Yuatu_index.F_BuzaiMEI_3) = Trim(flexKabeY.Item(intRow, KabeIndexY.FloorLevel))
                End If
                frmMain.flexBuzaiYuatu.Item(lngBuzaiRow, Buzai_Yuatu_index.F_BuzaiHIN_4) = CIntSafty(flexKabeY.Item(intRow, KabeIndexY.Buzai_4))
                If CIntSafty(flexKabeY.Item(intRow, KabeIndexY.Buzai_4)) = 1 Then
                    frmMain.flexBuzaiYuatu.Item(lngBuzaiRow, Buzai_Yuatu_index.F_BuzaiMEI_4) = Trim(flexKabeY.Item(intRow, KabeIndexY.FloorHigh))
                End If

                ' Hint columns 1, 2, 4 and 5 of the unit's flexSystem row take the matching
                ' Fuzokuhin cells.
                lngMyFlgRow = frmMain.flexSystem.FindRow(lngKikiID, 1, SystemIndex.KikiID, False, True, False)
                If lngMyFlgRow <> -1 Then

                    frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.Hint1) = flexKabeY.Item(intRow, KabeIndexY.Fuzokuhin_1)
                    frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.Hint2) = flexKabeY.Item(intRow, KabeIndexY.Fuzokuhin_2)

                    frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.Hint4) = flexKabeY.Item(intRow, KabeIndexY.Fuzokuhin_4)
                    frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.Hint5) = flexKabeY.Item(intRow, KabeIndexY.Fuzokuhin_5)

                    ' The YuatuYoyakuID value goes into the flexBuzaiYuatu row only when
                    ' IsYuuatuSangyou returns 1 for the system row's KikiFlg_N.
                    If IsYuuatuSangyou(CInt(frmMain.flexSystem.Item(lngMyFlgRow, SystemIndex.KikiFlg_N))) = 1 Then
                        frmMain.flexBuzaiYuatu.Item(lngBuzaiRow, Buzai_Yuatu_index.F_BuzaiYOYAKU_No) = flexKabeY.Item(intRow, KabeIndexY.YuatuYoyakuID)

                    End If
                End If

                'YUATU　END


            End If


        Next

        ' A last sweep clears every shape selection before ChangeMode(0) is called.
        For i = 1 To mcolZukeis.Count
            elmZukei = mcolZukeis(i)
            If elmZukei.blnSelect Then
                elmZukei.blnSelect = False
            End If
            elmZukei = Nothing
        Next
        ChangeMode(0)
    End Sub

End Class
