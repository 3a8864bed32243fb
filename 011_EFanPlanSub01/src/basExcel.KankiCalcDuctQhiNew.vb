' Fills an Excel sheet (xlsSheet) with two ventilation tables: room rows from tblRoom starting at
' sheet row 30, then one row per frmMain.flexDuctC grid row starting at sheet row 638. Consecutive
' grid rows with the same FanID form a group; room-level cells, the compliance verdict and the
' group separator borders are written only for the group's first row. Part numbers come from
' tblBuzaiD and flexSystem2, and optional PQ page numbers come from getPQPageNo. intXlsRow is
' ByRef, so the caller gets back the first sheet row after the table.
Option Strict Off
Option Explicit On


Imports C1.Win.C1FlexGrid
Imports System.Math

Partial Module basExcel

    Public Sub KankiCalcDuctQhiNew(ByRef intXlsRow As Short)

        Dim dblPhi As Decimal
        Dim dblVent As Decimal
        Dim dblRoomArea As Decimal
        Dim dblRoomHeight As Decimal
        Dim dblROomVol As Decimal
        Dim dblNeedQ As Decimal

        Dim sngNeedQ As Decimal

        Dim sngq0 As Decimal


        Dim dblOutQ As Decimal
        Dim dblInQ As Decimal

        Dim intBuzaiID As Short

        Dim intRow1 As Short
        Dim intRow2 As Short
        Dim i As Short
        Dim k As Short
        Dim j As Short

        Dim intStartRow As Short
        Dim intEndRow As Short

        Dim intWPQPage As Short

        Dim strHontai As String
        Dim strHinban_P As String

        Dim intPQPage As Short
        Dim strHinban As String
        Dim strKikiFlg As String
        Dim str1 As String
        Dim str2 As String
        Dim strTkiki As String
        Dim strB1 As String

        Dim intRowSt As Short
        Dim intRowEd As Short
        Dim intRowCount As Integer

        Dim intFanID As Integer
        Dim strFanName As String

        ' -1 is a sentinel so that the first grid row's FanID starts a new group, unless that
        ' FanID is itself -1.
        intRowCount = -1
        intRowSt = 0
        intRowEd = 0


        Dim intTuikaP As Short

        Dim intCol As Short

        Dim intTATBuzaiID As Short
        Dim intTATPQFlg As Short

        Dim strCellName As String


        Dim intVentNotice As Short
        Dim strVentNotice As String

        Dim intRange As Short


        Dim strCellHeight As String

        Dim intAnsei As Short
        Dim intSelectTkiki As Short


        Dim sng_K_Q As Decimal
        Dim sng_G_Q As Decimal

        Dim intTATKikiFlg As Short


        'NEW
        Dim intNewRow As Short


        intNewRow = 0

        intVentNotice = 0


        ' Each tblBukken row overwrites intVentNotice, so the last row read decides it; an empty
        ' VentChk gives 0. A value of 1 later switches ventilation figures to
        ' CalcNeedQforflexDuctC.
        gcmd.CommandText = "select * from tblBukken "

        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read

            If gdbRD.Item("VentChk").ToString = "" Then

                intVentNotice = 0

            Else

                intVentNotice = CIntSafty(gdbRD.Item("VentChk"))

            End If

        Loop

        gdbRD.Close()

        '空調能力行数
        intEndRow = 199

        '高さ置き場
        intAnsei = 0

        'フロア合計rowNo
        intTuikaP = 0

        'セル設定
        gintXls_P = 30
        ' The incoming value is discarded: the duct table always starts at sheet row 638, and
        ' intNewRow keeps that start so the border code can skip the first output row.
        intXlsRow = 638


        'NEW
        intNewRow = intXlsRow

        'SHEET1(機器表、Ｑhi(冷房))



        gcmd.CommandText = "select * from tblRoom  " _
                        & "WHERE ApplyKbn=2 and RoomArea>0 " _
                        & "order by SeqNumber"


        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read()

            ' Each qualifying room fills one row from row 30 down, in SeqNumber order: column 2
            ' floor, 3 name, 5 area, 6 height, 7 volume, 8 ventilation, 9 their product.
            xlsSheet.cells(gintXls_P, 2) = gdbRD.Item("FloorNew").ToString
            xlsSheet.cells(gintXls_P, 3) = gdbRD.Item("RoomName").ToString
            xlsSheet.cells(gintXls_P, 5) = gdbRD.Item("RoomArea")

            ' The height is written only when nonzero, but the volume on the next lines still uses
            ' the raw RoomHeight value.
            If CDecSafty(gdbRD.Item("RoomHeight")) <> 0 Then

                xlsSheet.cells(gintXls_P, 6) = gdbRD.Item("RoomHeight")

            End If

            '室容量計算
            dblROomVol = gdbRD.Item("Roomarea") * gdbRD.Item("Roomheight")
            ' The volume is rounded with fRound_Cap(0, …) before formatting, so column 7 shows the
            ' rounded figure.
            dblROomVol = fRound_Cap(0, dblROomVol)
            xlsSheet.cells(gintXls_P, 7) = Format(dblROomVol, strFormat_0)
            dblVent = gdbRD.Item("Ventilation")
            dblRoomHeight = gdbRD.Item("Roomheight")

            If intVentNotice = 1 Then
                ' When VentChk is 1, the stored Ventilation value is recalculated from it and the
                ' room height before display.
                dblVent = CalcNeedQforflexDuctC(dblVent, dblRoomHeight)
            End If

            If dblVent <> 0 Then
                xlsSheet.cells(gintXls_P, 8) = Format(dblVent, "0.00")
            End If

            ' The product reads back the formatted cells rather than the raw values, so it matches
            ' what the sheet shows. For example, volume 45 and ventilation "0.50" give 22.5 in
            ' column 9.
            sng_K_Q = CDecSafty(xlsSheet.cells(gintXls_P, 7).value)
            sng_G_Q = CDecSafty(xlsSheet.cells(gintXls_P, 8).value)

            dblRoomArea = sng_K_Q * sng_G_Q
            dblRoomArea = fRound_Cap(1, dblRoomArea)
            'NEW
            xlsSheet.cells(gintXls_P, 9) = Format(dblRoomArea, strFormat_1)

            intRow2 = gintXls_P

            gintXls_P = gintXls_P + 1


        Loop

        gdbRD.Close()

        'SHEET2(機器表、Ｑhi(冷房))


        intRange = 0

        '＝2011/09/08＝================================================================
        '日数計算指示→リンク無し時Ｑhi属性NULL

        If KankiSitei_D.PQ_24h = 1 And KankiSitei_D.PQ_24hAgg = 1 Then

            ' PQ page columns are filled later only when both PQ_24h and PQ_24hAgg are 1.
            intRange = 1

        End If
        '=====================================================================================

        For k = 2 To frmMain.flexDuctC.Rows.Count - 1

            ' FanID serves both as the group key and as the RoomID in the tblRoom query below.
            intFanID = frmMain.flexDuctC.Item(k, DuctCIndex.FanID)

            ' Grid rows must be sorted so that each FanID's rows are adjacent. A FanID that
            ' reappears after another one starts a new group.
            If intRowCount <> intFanID Then
                intRowCount = intFanID
                intRowSt = k
            Else
            End If

            str1 = frmMain.flexDuctC.Item(k, DuctCIndex.HontName)

            'NEW
            xlsSheet.cells(intXlsRow, 2) = str1

            strFanName = frmMain.flexDuctC.Item(k, 1)

            'NEW
            xlsSheet.cells(intXlsRow, 3) = "  " & strFanName

            '部屋容量の計算

            gcmd.CommandText = "select * from tblRoom  " _
                        & "WHERE RoomID=" & intFanID & " " _
                        & "order by RoomID"

            gdbRD = gcmd.ExecuteReader

            Do While gdbRD.Read()

                ' Volume and ventilation are recomputed only on a group's first row and only for a
                ' nonzero FanID.
                If intFanID <> 0 And intRowSt = k Then

                    dblROomVol = gdbRD.Item("Roomarea") * gdbRD.Item("Roomheight")
                    dblROomVol = fRound_Cap(0, dblROomVol)

                    dblVent = gdbRD.Item("Ventilation")
                    dblRoomHeight = gdbRD.Item("Roomheight")

                    If intVentNotice = 1 Then
                        dblVent = CalcNeedQforflexDuctC(dblVent, dblRoomHeight)
                    End If

                End If

                ' Column 5 is copied from grid column 6 only on the group's first row, and only
                ' when tblRoom has a row for that RoomID.
                If k = intRowSt Then
                    'NEW
                    xlsSheet.cells(intXlsRow, 5) = frmMain.flexDuctC.Item(k, 6)
                End If


            Loop

            gdbRD.Close()

            strHontai = frmMain.flexDuctC.Item(k, DuctCIndex.Hinban)

            intBuzaiID = CIntSafty(frmMain.flexDuctC.Item(k, DuctCIndex.HontID))

            ' With no part number or no HontID, the unit is written without part or PQ data:
            ' columns 6 and 8 are cleared and only the flow figures and Tkiki are copied.
            If intBuzaiID = 0 Or strHontai = "" Then

                'NEW
                xlsSheet.cells(intXlsRow, 6) = ""
                'NEW
                xlsSheet.cells(intXlsRow, 8) = ""


                sngq0 = CDecSafty(frmMain.flexDuctC.Item(k, DuctCIndex.OutQ))
                'NEW
                xlsSheet.cells(intXlsRow, 9) = Format(sngq0, "0.00")

                sngq0 = CDecSafty(frmMain.flexDuctC.Item(k, DuctCIndex.Q0))
                'NEW
                xlsSheet.cells(intXlsRow, 10) = Format(sngq0, "0.00")

                sngq0 = CDecSafty(frmMain.flexDuctC.Item(k, DuctCIndex.InQ))
                'NEW
                xlsSheet.cells(intXlsRow, 11) = Format(sngq0, "0.00")

                strTkiki = frmMain.flexDuctC.Item(k, DuctCIndex.Tkiki)

                'NEW
                xlsSheet.cells(intXlsRow, 12) = strTkiki

            Else

                intTATKikiFlg = 0

                ' mauntID is used as a row index into flexSystem2, whose column 21 suffix is
                ' appended to the unit's part number before the part number lookup.
                intTATKikiFlg = frmMain.flexDuctC.Item(k, DuctCIndex.mauntID)
                '耐食なしの場合
                If Trim(frmMain.flexSystem2.Item(intTATKikiFlg, 21)) <> "" Then
                    strHontai = strHontai & Trim(frmMain.flexSystem2.Item(intTATKikiFlg, 21))
                End If

                strB1 = ""

                gcmd.CommandText = "select * from tblBuzaiK  " _
                            & "WHERE RoomID=" & intBuzaiID & " AND Syu=4 " _
                            & "order by RoomID"

                gdbRD = gcmd.ExecuteReader

                If gdbRD.HasRows = False Then

                Else

                    Do While gdbRD.Read()

                        strB1 = Trim(gdbRD.Item("HinbanB"))

                    Loop


                End If

                gdbRD.Close()

                '部材テーブル
                intPQPage = 0

                strHinban = ""

                str1 = ""

                str2 = ""

                intBuzaiID = CIntSafty(frmMain.flexSystem2.Item(intTATKikiFlg, HontaiIndex.HontID))

                '記号Ｆ，Ｅ品番検索
                gcmd.CommandText = "select * from tblBuzaiD " & _
                                    "WHERE HontID=" & intBuzaiID & " AND " & _
                                    "(Kigou='E' or Kigou='F') " & _
                                    "ORDER BY BuzaiID"

                gdbRD = gcmd.ExecuteReader

                If gdbRD.HasRows = False Then

                Else

                    Do While gdbRD.Read

                        ' str1 takes the F-symbol part number and str2 the E-symbol one. If a
                        ' symbol occurs more than once, the last row in BuzaiID order wins.
                        Select Case gdbRD.Item("Kigou")
                            Case "F"
                                str1 = gdbRD.Item("Hinban")
                            Case "E"
                                str2 = gdbRD.Item("Hinban")
                        End Select

                    Loop

                End If

                gdbRD.Close()

                On Error Resume Next

                gcmd.CommandText = "select * from tblBukken"

                gdbRD = gcmd.ExecuteReader

                If gdbRD.HasRows = False Then

                Else

                    Do While gdbRD.Read

                        If IsDBNull(gdbRD.Item("DuctRASA")) Then
                            intPQPage = 1
                        Else
                            intPQPage = gdbRD.Item("DuctRASA")
                        End If

                    Loop

                End If

                gdbRD.Close()

                On Error GoTo 0

                dblOutQ = CDecSafty(frmMain.flexDuctC.Item(k, DuctCIndex.OutQ))

                dblInQ = CDecSafty(frmMain.flexDuctC.Item(k, DuctCIndex.InQ))

                ' The accessory part is chosen from the flows. For example, OutQ 120 and InQ 0
                ' falls to the final branch and takes the F part, or the E part if F is empty.
                ' When both flows are positive, DuctRASA 0 forces the E part.
                If dblOutQ > 0 And dblInQ > 0 Then
                    Select Case intPQPage

                        Case 0
                            '給気ＯＫ、還気ＮＧ
                            strHinban = str2
                        Case Else
                            strHinban = str1

                            '20140521
                            If strHinban = "" Then
                                strHinban = str2
                            End If

                    End Select

                ElseIf dblInQ > 0 Then

                    strHinban = str2


                    If strHinban = "" Then
                        strHinban = str1
                    End If


                Else

                    strHinban = str1

                    If strHinban = "" Then
                        strHinban = str2
                    End If


                End If


                ' For units whose flag makes IsSizen_YHood return 1, column 6 shows only the
                ' accessory part. Otherwise it shows "unit + accessory", or the unit part alone.
                strHinban_P = GetHinban_P(strHontai)

                '＝2012/05/08＝========================================================================
                '空調機、外気処理空調機の場合
                '品番セル書式設定 結合されている
                If IsSizen_YHood(GetKikiFlg_N(strHinban_P)) = 1 Then
                    'NEW
                    xlsSheet.cells(intXlsRow, 6) = strHinban
                Else
                    If strHinban <> "" Then
                        'NEW
                        xlsSheet.cells(intXlsRow, 6) = Trim(strHinban_P) & " + " & strHinban
                    Else
                        'NEW
                        xlsSheet.cells(intXlsRow, 6) = Trim(strHinban_P)
                    End If
                End If

                'NEW
                intPQPage = 1
                ' intPQPage is forced to 1 just above, so column 8 gets "1" on every row with a
                ' unit part.
                If intPQPage <> 0 Then
                    'NEW
                    xlsSheet.cells(intXlsRow, 8) = Format(intPQPage, "0")
                End If

                sngq0 = CDecSafty(frmMain.flexDuctC.Item(k, DuctCIndex.OutQ))
                'NEW
                xlsSheet.cells(intXlsRow, 9) = Format(sngq0, "0.00")

                sngq0 = CDecSafty(frmMain.flexDuctC.Item(k, DuctCIndex.Q0))
                'NEW
                xlsSheet.cells(intXlsRow, 10) = Format(sngq0, "0.00")


                sngq0 = CDecSafty(frmMain.flexDuctC.Item(k, DuctCIndex.InQ))
                'NEW
                xlsSheet.cells(intXlsRow, 11) = Format(sngq0, "0.00")

                strTkiki = frmMain.flexDuctC.Item(k, DuctCIndex.Tkiki)
                'NEW

                xlsSheet.cells(intXlsRow, 12) = strTkiki


                'TAT対応 計算書との整合性維持のため
                If intRange = 1 Then

                    ' When Kenzai is 1, the two PQ page numbers go to columns 15 and 16; otherwise
                    ' they go to 16 and 17, leaving column 15 for the compliance verdict.
                    intCol = 0
                    intSelectTkiki = 0

                    If L_W.Kenzai = 1 Then
                        intCol = 15
                        intSelectTkiki = 16
                    Else
                        intCol = 16
                        intSelectTkiki = 17

                    End If

                    intWPQPage = 0
                    intPQPage = 0

                    'TAT追加処理
                    intTATBuzaiID = CIntSafty(frmMain.flexSystem2.Item(intTATKikiFlg, HontaiIndex.BuzaiID))

                    intTATPQFlg = 0
                    intTATPQFlg = 1

                    ' getPQPageNo is called twice for the same flexSystem2 BuzaiID, first with
                    ' flag 1 and then with 0. Each result is written only when it is positive.
                    intWPQPage = getPQPageNo(intPQPage, intTATBuzaiID, intTATPQFlg)

                    If intWPQPage > 0 Then
                        xlsSheet.cells(intXlsRow, intCol) = intWPQPage
                    End If

                    intTATPQFlg = 0

                    intWPQPage = getPQPageNo(intPQPage, intTATBuzaiID, intTATPQFlg)


                    If intWPQPage > 0 Then
                        xlsSheet.cells(intXlsRow, intSelectTkiki) = intWPQPage
                    End If

                End If


            End If


            If k = intRowSt Then

                ' Column 14 is copied from grid column 4 only on the group's first row.
                strCellHeight = frmMain.flexDuctC.Item(k, 4)
                'NEW
                xlsSheet.cells(intXlsRow, 14) = strCellHeight

            Else
            End If


            If intXlsRow <> intNewRow Then
                intRow1 = intRowSt - k
                ' intRow1 is 0 or negative, so this targets the sheet row just above the group's
                ' first row. For example, a group starting at row 640 on its second row (641)
                ' gives 641 - 1 + (-1) = 639. Every row of the group redraws the same cell.
                strCellHeight = "N" + Trim(Str(intXlsRow - 1 + intRow1)) + ":" & "N" + Trim(Str(intXlsRow - 1 + intRow1))


                ' Border index 4 is set to a thin continuous line (LineStyle 1, Weight 1).
                With xlsSheet.range(strCellHeight).borders(4S)
                    .LineStyle = 1S
                    .Weight = 1S
                End With

                strCellHeight = "E" + Trim(Str(intXlsRow - 1 + intRow1)) + ":" & "E" + Trim(Str(intXlsRow - 1 + intRow1))


                With xlsSheet.range(strCellHeight).borders(4S)
                    .LineStyle = 1S
                    .Weight = 1S
                End With

            End If


            ' The verdict compares outlet flow with inlet flow. For example, OutQ 100 and InQ 120
            ' give "適合", while 130 against 120 gives "不適合"; when Kenzai is 1 the verdict is blank.
            sngNeedQ = dblOutQ
            dblPhi = dblInQ

            If L_W.Kenzai = 1 Then
                strCellHeight = ""
            Else
                If sngNeedQ <= dblPhi Then
                    strCellHeight = "適合"
                Else
                    strCellHeight = "不適合"
                End If
            End If

            ' A unit with no part number or a zero HontID from flexSystem2 is always "不適合" unless
            ' Kenzai is 1. This overrides the flow comparison, which in that case would use flows
            ' left over from an earlier row.
            If intBuzaiID = 0 Or strHontai = "" Then

                If L_W.Kenzai = 1 Then
                    strCellHeight = ""
                Else
                    strCellHeight = "不適合"
                End If
            End If

            ' The verdict appears once per group, in column 15, and only when Kenzai is not 1.
            If k = intRowSt Then
                If L_W.Kenzai = 1 Then
                Else
                    'NEW
                    xlsSheet.cells(intXlsRow, 15) = strCellHeight
                End If
            End If

            '表面風速計算書（省略）
            If k = intRowSt Then
                ' Column 13 takes grid column 5 on the group's first row. Later rows force 0, so
                ' nothing is written for them.
                dblVent = frmMain.flexDuctC.Item(k, 5)
            Else
                dblVent = 0
            End If

            If dblVent = 0 Then

            Else
                'NEW
                xlsSheet.cells(intXlsRow, 13) = Format(dblVent, "0.00")
            End If


            If intXlsRow <> intNewRow Then

                intRow1 = intRowSt - k

                ' The same row above the group gets the border on column M and across columns B to
                ' D.
                strCellHeight = "M" + Trim(Str(intXlsRow - 1 + intRow1)) + ":" & "M" + Trim(Str(intXlsRow - 1 + intRow1))

                With xlsSheet.range(strCellHeight).borders(4S)
                    .LineStyle = 1S
                    .Weight = 1S
                End With


                strCellHeight = "B" + Trim(Str(intXlsRow - 1 + intRow1)) + ":" & "D" + Trim(Str(intXlsRow - 1 + intRow1))

                With xlsSheet.range(strCellHeight).borders(4S)
                    .LineStyle = 1S
                    .Weight = 1S
                End With


                intRow1 = intRowSt - k

                ' Column O gets its border only when Kenzai is not 1, the same condition under
                ' which column 15 (O) holds the verdict.
                If L_W.Kenzai = 1 Then
                Else

                    strCellHeight = "O" + Trim(Str(intXlsRow - 1 + intRow1)) + ":" & "O" + Trim(Str(intXlsRow - 1 + intRow1))

                    With xlsSheet.range(strCellHeight).borders(4S)
                        .LineStyle = 1S
                        .Weight = 1S
                    End With
                End If
            End If


            ' Each grid row uses one sheet row. Because intXlsRow is ByRef, the caller receives
            ' the row after the last unit row.
            intXlsRow = intXlsRow + 1

        Next k
    End Sub
End Module
