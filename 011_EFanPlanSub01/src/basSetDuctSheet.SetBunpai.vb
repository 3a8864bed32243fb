' Builds the distribution rows of a member sheet in a C1FlexGrid from database tables, then fills
' in each row's device data and passes the grid to UpdateDevData. First it appends one row per
' connection point: points with SubNo above 1 for each C, B or T member, then D/V points for each
' of the RA, SA, OA and EA codes. It then walks the rows in runs that share the same column 0
' value. For each run it looks up a product name on the main form's member grid, a flag from a
' symbol definition, and per-outlet terminal counts from the tbl_Dev master. Those results are
' written back into every row of the run. The shared globals gcmd/gdbRD and gcmdMst/gdbRDMst are
' used one reader at a time, and each reader is closed before its command runs again.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Module basSetDuctSheet

    '最大タンマツ数

    '概要：部材シートの分配の設定
    Public Sub SetBunpai(ByRef objTarget As C1FlexGrid)

        '変数宣言
        Dim inti, intj, intB, intCnt, intDevDef() As Short
        Dim intFuguNow, intFugu, intVnow, intV As Short
        Dim intZai As Short
        Dim sinBunpaiLen() As Single
        Dim strDev, strBuf As String
        Dim intResultCnt As Short
        Dim strResult() As String
        Dim intTan As Short
        Dim intG2, intFz As Short
        ' Indices run from 0 to gintTanmatuMax * 4, so the array has one slot more than that
        ' product.
        ReDim intDevDef(gintTanmatuMax * 4)

        intCnt = 0

        For inti = 0 To gintTanmatuMax * 4
            intDevDef(inti) = 0
        Next inti

        '部材シートのフレックスに設定
        With objTarget
            ' Resets the grid to the header row only. Column 0 is the group key, 1 the product
            ' name, 2 the group size, 3 the total terminals, 4 the partner member ID, 5 the
            ' per-outlet value, and 6 the partner D size.
            .Cols.Count = 7     '最大列数
            .Rows.Count = 1
            ' intZai is the next row to write; row 0 is the header, so data starts at row 1.
            intZai = 1

            '最接近オブジェクト部材情報を部材シートのフレックスのステージ,部材IDに設定
            gcmd.CommandText = "select * from tblBuzaiD WHERE Kigou='C' or Kigou='B' or Kigou='T' Order by BuzaiID"
            ' Collects the member IDs in BuzaiID order; intCnt ends as the number collected.
            gdbRD = gcmd.ExecuteReader
            intCnt = 0
            Do While gdbRD.Read
                intDevDef(intCnt) = gdbRD.Item("BuzaiID")
                intCnt = intCnt + 1
            Loop
            gdbRD.Close()

            intFugu = 0
            intFuguNow = 0
            ' Each point of a member becomes one row. All rows of a member are written in one
            ' pass, so they stay adjacent, and the grouping loop below depends on that.
            For intB = 0 To intCnt - 1
                '部材ID単位
                gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intDevDef(intB) & " AND SubNo>1 Order by BuzaiID,SubNo"
                gdbRD = gcmd.ExecuteReader
                Do While gdbRD.Read
                    '部材シートにデータを設定
                    .Rows.Count = .Rows.Count + 1               '行数の設定
                    ' Column 0 is the key that the grouping loop compares to form runs.
                    .Item(intZai, 0) = gdbRD.Item("BuzaiID")    'ステージ
                    .Item(intZai, 1) = ""                       '部材ID
                    ' Columns 1, 2, 3 and 5 are placeholders that the grouping loop overwrites for
                    ' every row it reaches.
                    .Item(intZai, 2) = 0                        '個数
                    .Item(intZai, 3) = 0                        '最大タンマツ数
                    .Item(intZai, 4) = gdbRD.Item("AiteBuzaiID") '最接近部材ID
                    .Item(intZai, 5) = 0                     '最接近距離
                    .Item(intZai, 6) = gdbRD.Item("Dsize")      '相手Dサイズ
                    intZai = intZai + 1
                Loop
                gdbRD.Close()
            Next

            'RA
            gcmd.CommandText = "select * from tblPointD WHERE ( Kigou='D' or Kigou='V' ) AND SR='RA' Order by BuzaiID,SubNo"
            ' This first pass only counts rows, because the reader gives no row count in advance;
            ' the same command is executed again below to load them.
            gdbRD = gcmd.ExecuteReader
            intCnt = 0
            Do While gdbRD.Read
                intCnt = intCnt + 1
            Loop
            gdbRD.Close()
            ' The rows are added only when more than one RA point exists, so a lone RA point adds
            ' no row at all.
            If intCnt > 1 Then
                gdbRD = gcmd.ExecuteReader
                intCnt = 0
                Do While gdbRD.Read
                    .Rows.Count = .Rows.Count + 1          '行数の設定
                    .Item(intZai, 0) = gdbRD.Item("BuzaiID")    'ステージ
                    .Item(intZai, 1) = ""                      '部材ID
                    .Item(intZai, 2) = 0                        '個数
                    .Item(intZai, 3) = 0                        '最大タンマツ数
                    .Item(intZai, 4) = gdbRD.Item("AiteBuzaiID") '最接近部材ID
                    .Item(intZai, 5) = 0                     '最接近距離
                    .Item(intZai, 6) = gdbRD.Item("Dsize")      '相手Dサイズ
                    intZai = intZai + 1
                Loop
                gdbRD.Close()
            End If

            'SA
            gcmd.CommandText = "select * from tblPointD WHERE ( Kigou='D' or Kigou='V' ) AND SR='SA' Order by BuzaiID,SubNo"
            ' Same count-then-load rule as RA: SA rows are added only when there are at least two
            ' of them.
            gdbRD = gcmd.ExecuteReader
            intCnt = 0
            Do While gdbRD.Read
                intCnt = intCnt + 1
            Loop
            gdbRD.Close()
            If intCnt > 1 Then
                gdbRD = gcmd.ExecuteReader
                intCnt = 0
                Do While gdbRD.Read
                    .Rows.Count = .Rows.Count + 1    '行数の設定
                    .Item(intZai, 0) = gdbRD.Item("BuzaiID")    'ステージ
                    .Item(intZai, 1) = ""                   '部材ID
                    .Item(intZai, 2) = 0                        '個数
                    .Item(intZai, 3) = 0                        '最大タンマツ数
                    .Item(intZai, 4) = gdbRD.Item("AiteBuzaiID") '最接近部材ID
                    .Item(intZai, 5) = 0                     '最接近距離
                    .Item(intZai, 6) = gdbRD.Item("Dsize")      '相手Dサイズ
                    intZai = intZai + 1
                Loop
                gdbRD.Close()
            End If


            'OA
            gcmd.CommandText = "select * from tblPointD WHERE ( Kigou='D' or Kigou='V' ) AND SR='OA' Order by BuzaiID,SubNo"
            ' OA follows the same rule; fewer than two matching points add nothing.
            gdbRD = gcmd.ExecuteReader
            intCnt = 0
            Do While gdbRD.Read
                intCnt = intCnt + 1
            Loop
            gdbRD.Close()
            If intCnt > 1 Then
                gdbRD = gcmd.ExecuteReader
                intCnt = 0
                Do While gdbRD.Read
                    .Rows.Count = .Rows.Count + 1    '行数の設定
                    .Item(intZai, 0) = gdbRD.Item("BuzaiID")    'ステージ
                    .Item(intZai, 1) = ""                   '部材ID
                    .Item(intZai, 2) = 0                        '個数
                    .Item(intZai, 3) = 0                        '最大タンマツ数
                    .Item(intZai, 4) = gdbRD.Item("AiteBuzaiID") '最接近部材ID
                    .Item(intZai, 5) = 0                     '最接近距離
                    .Item(intZai, 6) = gdbRD.Item("Dsize")      '相手Dサイズ
                    intZai = intZai + 1
                Loop
                gdbRD.Close()
            End If

            'EA
            gcmd.CommandText = "select * from tblPointD WHERE ( Kigou='D' or Kigou='V' ) AND SR='EA' Order by BuzaiID,SubNo"
            ' EA follows the same rule; after this block the grid holds every row that the
            ' grouping loop will process.
            gdbRD = gcmd.ExecuteReader
            intCnt = 0
            Do While gdbRD.Read
                intCnt = intCnt + 1
            Loop
            gdbRD.Close()
            If intCnt > 1 Then
                gdbRD = gcmd.ExecuteReader
                intCnt = 0
                Do While gdbRD.Read
                    .Rows.Count = .Rows.Count + 1    '行数の設定
                    .Item(intZai, 0) = gdbRD.Item("BuzaiID")    'ステージ
                    .Item(intZai, 1) = ""                   '部材ID
                    .Item(intZai, 2) = 0                        '個数
                    .Item(intZai, 3) = 0                        '最大タンマツ数
                    .Item(intZai, 4) = gdbRD.Item("AiteBuzaiID") '最接近部材ID
                    .Item(intZai, 5) = 0                     '最接近距離
                    .Item(intZai, 6) = gdbRD.Item("Dsize")      '相手Dサイズ
                    intZai = intZai + 1
                Loop
                gdbRD.Close()
            End If


            '最接近オブジェクト部材情報を部材シートに設定
            strDev = ""
            ' Both arrays are reallocated to 11 slots (0 to 10), so a run can use at most 11
            ' per-outlet entries.
            ReDim sinBunpaiLen(10)      '分配長
            ReDim intDevDef(10)
            intV = 1
            intVnow = 1
            Do
                '同じ最接近部材IDを取得する
                intFugu = 1
                ' Avoids reading row 1 when only the header exists. The group is then skipped
                ' and the exit check ends the loop.
                If .Rows.Count > 1 Then
                    intFuguNow = .Item(intV, 0)      '同じGID数
                    ' Counts the consecutive rows whose key matches row intV. For example, with
                    ' keys 10,10,10,12,12 in rows 1 to 5, starting at row 1 gives intFugu 3, and
                    ' the next pass starts at row 4 and gives intFugu 2.
                    For inti = intV + 1 To .Rows.Count - 1
                        If .Item(inti, 0) = intFuguNow Then
                            intVnow = inti
                            intFugu = intFugu + 1
                        Else
                            intVnow = inti
                            Exit For
                        End If
                    Next inti
                End If

                ' intV is the first row of a group whenever a data row exists.
                If .Rows.Count > 1 Then 'DevIDに分配されていない

                    intFuguNow = .Item(intV, 0)      '同じGID数

                    '部材シートのDサイズ数と最大タンマツ数を取得'Dサイズの数を取得
                    strDev = ""
                    ' Searches column 2 of the main form's member grid from row 1 for the key as
                    ' text, using a full match that ignores case and does not wrap; the result is
                    ' -1 when no row matches.
                    intB = My.Forms.frmMain.flexBuzai.FindRow(CStr(intFuguNow), 1, 2, False, True, False)
                    If intB <> -1 Then
                        strDev = My.Forms.frmMain.flexBuzai.Item(intB, 3) 'Dサイズの数
                    End If

                    ' Both values default to 0 when no member row is found, so in that case no
                    ' symbol lookup runs.
                    intG2 = 0
                    intFz = 0
                    If intB <> -1 Then
                        ' The row was matched on column 2, so intG2 holds the same number as the
                        ' run's key.
                        intG2 = My.Forms.frmMain.flexBuzai.Item(intB, 2) 'G2
                        ReDim strResult(-1)
                        '部材データテーブルの最大タンマツ数を取得
                        gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0 AND ZukeiType='zktSymbolTYKan'"
                        ' Scans the symbol definitions for the first comma-separated string whose
                        ' field 1 is "T" and whose field 6 equals intG2.
                        gdbRD = gcmd.ExecuteReader
                        Do While gdbRD.Read
                            strBuf = gdbRD.Item("Strings")
                            intResultCnt = SplitStringByDelimiter(strBuf, strResult, ",")

                            '主管の情報を取得
                            If intResultCnt > 1 Then
                                If strResult(1) = "T" Then
                                    If CDbl(strResult(6)) = intG2 Then
                                        '2015.05.19 修正：暫定対応
                                        If intResultCnt <= 12 Then
                                            intFz = 0
                                        Else
                                            intFz = CIntSafty(strResult(12))
                                        End If

                                        ' The first matching definition decides intFz, and any
                                        ' later ones are not read.
                                        Exit Do
                                    End If
                                End If
                            End If
                        Loop
                        gdbRD.Close()
                    End If

                    '初期化
                    For inti = 0 To 10
                        sinBunpaiLen(inti) = 0
                        intDevDef(inti) = 1
                    Next inti

                    intCnt = 0
                    ' Looks up the product from column 3 in the master; single quotes in the name
                    ' are doubled so they stay inside the SQL literal.
                    gcmdMst.CommandText = "select * from tbl_Dev WHERE Hinban='" & Replace(strDev, "'", "''") & "' Order by Hinban"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        ' Non-null Duct columns are packed into consecutive slots. For example, if
                        ' Duct1 and Duct3 are set and Duct2 is null, slot 0 holds Duct1/Dev1 and
                        ' slot 1 holds Duct3/Dev3.
                        If IsDBNull(gdbRDMst.Item("Duct1")) = False Then
                            sinBunpaiLen(intCnt) = CSng(gdbRDMst.Item("Duct1"))
                            intDevDef(intCnt) = CShort(gdbRDMst.Item("Dev1"))
                            intCnt = intCnt + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("Duct2")) = False Then
                            sinBunpaiLen(intCnt) = CSng(gdbRDMst.Item("Duct2"))
                            intDevDef(intCnt) = CShort(gdbRDMst.Item("Dev2"))
                            intCnt = intCnt + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("Duct3")) = False Then
                            sinBunpaiLen(intCnt) = CSng(gdbRDMst.Item("Duct3"))
                            intDevDef(intCnt) = CShort(gdbRDMst.Item("Dev3"))
                            intCnt = intCnt + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("Duct4")) = False Then
                            sinBunpaiLen(intCnt) = CSng(gdbRDMst.Item("Duct4"))
                            intDevDef(intCnt) = CShort(gdbRDMst.Item("Dev4"))
                            intCnt = intCnt + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("Duct5")) = False Then
                            sinBunpaiLen(intCnt) = CSng(gdbRDMst.Item("Duct5"))
                            intDevDef(intCnt) = CShort(gdbRDMst.Item("Dev5"))
                            intCnt = intCnt + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("Duct6")) = False Then
                            sinBunpaiLen(intCnt) = CSng(gdbRDMst.Item("Duct6"))
                            intDevDef(intCnt) = CShort(gdbRDMst.Item("Dev6"))
                            intCnt = intCnt + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("Duct7")) = False Then
                            sinBunpaiLen(intCnt) = CSng(gdbRDMst.Item("Duct7"))
                            intDevDef(intCnt) = CShort(gdbRDMst.Item("Dev7"))
                            intCnt = intCnt + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("Duct8")) = False Then
                            sinBunpaiLen(intCnt) = CSng(gdbRDMst.Item("Duct8"))
                            intDevDef(intCnt) = CShort(gdbRDMst.Item("Dev8"))
                            intCnt = intCnt + 1
                        End If

                        If IsDBNull(gdbRDMst.Item("Duct9")) = False Then
                            sinBunpaiLen(intCnt) = CSng(gdbRDMst.Item("Duct9"))
                            intDevDef(intCnt) = CShort(gdbRDMst.Item("Dev9"))
                            intCnt = intCnt + 1
                        End If

                        'V管(75mm)の場合
                        If intFz = 1 Then
                            sinBunpaiLen(0) = CSngSafty(gdbRDMst.Item("Duct1").ToString)
                            intDevDef(0) = 1
                            sinBunpaiLen(1) = CSngSafty(gdbRDMst.Item("Duct1").ToString)
                            intDevDef(1) = 1
                        End If

                        ' Only the first master row is read; if there is no row, every slot keeps
                        ' its defaults.
                        Exit Do
                    Loop
                    gdbRDMst.Close()


                    '部材シートのDサイズ名を設定
                    intTan = 0
                    ' The total terminal count adds only the first intFugu slots. For example,
                    ' with three rows and packed counts 2 and 1, slot 2 keeps its default of 1, so
                    ' intTan is 4.
                    For intB = 0 To intFugu - 1
                        intTan = intTan + intDevDef(intB)
                    Next intB


                    intB = 0
                    ' Every row of the run gets the same product name, group size and total
                    ' terminal count.
                    For intj = intV To intV + intFugu - 1

                        .Item(intj, 1) = strDev
                        .Item(intj, 2) = intFugu
                        .Item(intj, 3) = intTan      '最大タンマツ数
                        ' Column 5 gets the count from the slot at the row's position within the
                        ' run, so the second row of a run takes slot 1.
                        .Item(intj, 5) = intDevDef(intB)

                        intB = intB + 1
                    Next intj

                End If

                ' Moves intV to the first row of the next run; intFugu is at least 1, so the loop
                ' always moves forward.
                intV = intV + intFugu

                ' Stops once intV is past the last row.
                If intV > .Rows.Count - 1 Then
                    Exit Do
                End If

            Loop

            'ダクトシートに最大タンマツ数を更新
            Call UpdateDevData(objTarget)

        End With

    End Sub

End Module
