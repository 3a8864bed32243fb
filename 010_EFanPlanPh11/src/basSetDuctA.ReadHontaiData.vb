' Fills the main-unit grid with one row per tblHinbanD record in HontID order. Each row gets a
' category label in column 2 from Syu and the air checks, then a KikiFlg_N looked up in tbl_Hontai
' through the master connection. That flag can then relabel the row and rescale its Rotation. The
' main reader gdbRD stays open for the whole loop, while the master reader gdbRDMst is opened and
' closed once per row. The highest HontID is kept in mintStartHontaiID and copied to mintHontaiID
' at the end, and on any error both shared readers are closed before the exception is thrown
' again.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basSetDuctA

    '本体を読込みグリッドに表示
    Function ReadHontaiData(ByRef objTarget As C1FlexGrid) As Boolean
        Dim r As Short
        Dim KikiFlg_N As Integer
        Dim target As String
        ' Returns 0 unless the whole read finishes.
        ReadHontaiData = 0
        ' Any failure in the loop, including the per-row master lookup, jumps to the handler. The
        ' caller therefore gets an exception, not a return value of 0.
        On Error GoTo ReadHontaiData_Err

        With objTarget
            ' Keeps only the header row, so data rows start at r = 1.
            .Rows.Count = 1
            r = 1
            gcmd.CommandText = "select * from tblHinbanD order by HontID"
            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read
                .Rows.Add()
                .Item(r, 0) = gdbRD("ZumenID")
                .Item(r, 1) = gdbRD("Hinban")
                '2011/12/10 追加
                '========================================================
                If IsDBNull(gdbRD("Syu")) Then
                    ' A null Syu gets the same 共用 label as any Syu other than 1 or 2.
                    .Item(r, 2) = "共用"
                Else
                    If gdbRD("Syu") = 1 Then
                        .Item(r, 2) = "個別"
                    Else
                        If gdbRD("Syu") = 2 Then
                            .Item(r, 2) = "局所"
                            ' Each of the three checks calls GetKikiFlg_N again with the same part
                            ' number, and target is reassigned the same value each time.
                            target = gdbRD("Hinban")
                            ' Any one of the three air checks turns '局所' into '空調'.
                            If IsAir(GetKikiFlg_N(target)) = 1 Then
                                .Item(r, 2) = "空調"
                            End If
                            target = gdbRD("Hinban")
                            If IsPAC(GetKikiFlg_N(target)) = 1 Then
                                .Item(r, 2) = "空調"
                            End If
                            target = gdbRD("Hinban")
                            If IsAirRAC(GetKikiFlg_N(target)) = 1 Then
                                .Item(r, 2) = "空調"
                            End If
                        Else
                            .Item(r, 2) = "共用"
                        End If
                    End If
                End If
                '========================================================
                .Item(r, 3) = gdbRD("Dsize") * 1000
                .Item(r, 4) = gdbRD("HontID")
                .Item(r, 5) = gdbRD("BuzaiID")
                .Item(r, 6) = gdbRD("Kobetu")
                .Item(r, 7) = gdbRD("KikiType")
                ' Rows are freshly added, so a null TypeName leaves column 8 empty.
                If Not IsDBNull(gdbRD("TypeName")) Then .Item(r, 8) = gdbRD("TypeName") '機器名

                .Item(r, 9) = gdbRD("RAQ1")
                .Item(r, 10) = gdbRD("RAP1")
                .Item(r, 11) = gdbRD("RASelectNotch")
                .Item(r, 12) = gdbRD("SAQ1")
                .Item(r, 13) = gdbRD("SAP1")
                .Item(r, 14) = gdbRD("SASelectNotch")
                .Item(r, 15) = gdbRD("NotchCnt")
                .Item(r, 16) = gdbRD("NotchType")

                .Item(r, 17) = gdbRD("SelectNotch")

                ' Nulls in the text columns (Opt, Filter1, Filter2, BR1, BR2) become "", and nulls
                ' in the two deviation columns become 0, so later reads of these cells never see
                ' DBNull.
                If IsDBNull(gdbRD("Opt")) Then
                    .Item(r, 18) = ""
                Else
                    .Item(r, 18) = gdbRD("Opt")
                End If
                If IsDBNull(gdbRD("RAQDev")) Then
                    .Item(r, 19) = 0
                Else
                    .Item(r, 19) = gdbRD("RAQdev")
                End If
                If IsDBNull(gdbRD("SAQDev")) Then
                    .Item(r, 20) = 0
                Else
                    .Item(r, 20) = gdbRD("SAQdev")
                End If

                If IsDBNull(gdbRD("Filter1")) Then
                    .Item(r, 21) = ""
                Else
                    .Item(r, 21) = gdbRD("Filter1")
                End If
                If IsDBNull(gdbRD("Filter2")) Then
                    .Item(r, 22) = ""
                Else
                    .Item(r, 22) = gdbRD("Filter2")
                End If

                If IsDBNull(gdbRD("BR1")) Then
                    .Item(r, 23) = ""
                Else
                    .Item(r, 23) = gdbRD("BR1")
                End If
                If IsDBNull(gdbRD("BR2")) Then
                    .Item(r, 24) = ""
                Else
                    .Item(r, 24) = gdbRD("BR2")
                End If

                ' Keeps the highest HontID seen; it is never lowered here and is not reset, so a
                ' value left from an earlier call survives.
                If mintStartHontaiID < gdbRD("HontID") Then mintStartHontaiID = gdbRD("HontID")
                ' If the highest HontID so far is still 0, the row number stands in, e.g. first
                ' row gives 1.
                If mintStartHontaiID = 0 Then
                    mintStartHontaiID = r
                End If

                ' TypeFlg 0 means column 25 comes from KikiType with grouped types folded, e.g. 16
                ' or 17 gives 5.
                If CDbl(gdbRD("TypeFlg").ToString) = 0 Then
                    Select Case gdbRD("KikiType")
                        Case 5, 16, 17 : .Item(r, 25) = 5
                        Case 6, 18 : .Item(r, 25) = 6
                        Case 3, 4 : .Item(r, 25) = 4
                        Case 10, 19 : .Item(r, 25) = 10
                        Case Else
                            .Item(r, 25) = gdbRD("KikiType")
                    End Select
                Else
                    ' Any non-zero TypeFlg is copied as is. For example, TypeFlg 3 puts 3 in
                    ' column 25 whatever KikiType holds.
                    .Item(r, 25) = gdbRD("TypeFlg")
                End If

                'KikiFlg_Nを追加するため
                OpenMstDB()

                ' Doubles single quotes so the part number stays one SQL literal, e.g. A'B becomes
                ' A''B.
                gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(gdbRD("Hinban").ToString, "'", "''") & "'"
                ' gdbRD is still open here, so this lookup uses the separate master command and
                ' reader.
                gdbRDMst = gcmdMst.ExecuteReader
                ' Only the first matching master row is used; with no match column 26 stays empty.
                If Not gdbRDMst.HasRows Then
                Else
                    Do While gdbRDMst.Read
                        .Item(r, 26) = gdbRDMst("KikiFlg_N")
                        Exit Do
                    Loop
                End If
                gdbRDMst.Close()

                '種別が空調関連
                If .Item(r, 2) = "空調" Then
                    ' For 空調 rows that pass the PAC check, the value from GetKikiFlg_N replaces
                    ' the master-table KikiFlg_N. This step runs after the lookup, so it takes
                    ' precedence.
                    target = gdbRD("Hinban")
                    If IsPAC(GetKikiFlg_N(target)) = 1 Then
                        .Item(r, 26) = GetKikiFlg_N(gdbRD("Hinban"))
                    End If
                End If

                .Item(r, 27) = gdbRD("Rotation")
                .Item(r, 28) = CIntSafty(gdbRD("BCFD").ToString)

                'KikiFlg_Nから機器種別を判定
                KikiFlg_N = CLngSafty(.Item(r, HontaiIndex.KikiFlg_N))
                ' KikiFlg_N is read back from column 26 after both sources have written it. A 循環
                ' label set here overrides any category chosen earlier, including 空調.
                If IsSonota(KikiFlg_N) = 1 Then
                    .Item(r, 2) = "循環"
                End If
                If IsQhi_Ten(KikiFlg_N) = 1 Then
                    ' A Rotation value 7 bytes long is scaled by 10, e.g. 1234567 becomes
                    ' 12345670.
                    If AnsiLenB(gdbRD("Rotation").ToString()) = 7 Then
                        .Item(r, 27) = gdbRD("Rotation") * 10
                    End If
                End If

                ' r advances once per added grid row, so grid row r always matches the r-th record
                ' read.
                r = r + 1
            Loop
            gdbRD.Close()

            '開始本体のこれまでのIDをセット
            If mintStartHontaiID > 0 Then
                ' If no rows were read and mintStartHontaiID is still 0, mintHontaiID keeps its
                ' earlier value.
                mintHontaiID = mintStartHontaiID
            End If
        End With

        ' The success value is set only after the main reader has been closed.
        ReadHontaiData = 1
        On Error GoTo 0
        Exit Function
ReadHontaiData_Err:
        ' The exception is captured first and thrown again only after any reader still open is
        ' closed, so the next query can reuse gdbRD and gdbRDMst.
        Dim ex As Exception = Err.GetException()
        If gdbRDMst IsNot Nothing AndAlso Not gdbRDMst.IsClosed Then gdbRDMst.Close()
        If gdbRD IsNot Nothing AndAlso Not gdbRD.IsClosed Then gdbRD.Close()
        Throw ex
    End Function
End Module
