' Rebuilds the equipment list grid flexKikiList for drawing L_W.ZumenID, then groups, letters and
' sorts its rows. Reader passes over tblBuzaiD, each keeping some Kigou letters, append one row
' per part with shared core columns: 11 part text, 13 count, 18 kind code, 21 HontID, 22 BuzaiID,
' 23 Kigou, 24 label. Switch rows follow for the HontIDs gathered in the first pass, then
' KikiList_Duct runs. Later passes add type and notch data, preset letters, merged counts, renamed
' ducts, new letters and sort keys. The shared gcmd/gdbRD and gcmdMst/gdbRDMst pairs run one query
' at a time, each reader closed before the next.
Imports C1.Win.C1FlexGrid

Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------
    '   機器リスト表の機種を設定する(入力用シンボル用）
    '--------------------------------------------------------------
    Private Sub KikiList_Set()
        ' Kind code that the passes below write to column 18; in the letter-matching stage it is
        ' first the ZumenType filter for tblZukeiKigou and then the kind being spread to matching
        ' rows.
        Dim ZumenType As Short
        Dim i As Short, i2 As Short
        Dim msg As String
        Dim Kigou As String
        Dim RtnDspName As String
        Dim kakuchouMei As String
        Dim Hinban As String
        Dim splitCount As Short
        Dim RoomId() As String = {}
        Dim CtlIndex As Short = 0
        ' Indexes 0 to 500 are valid; RoomCount is the next free slot. The first pass stores one
        ' HontID per fan row it keeps, duplicates included, and the switch pass skips repeats when
        ' it reads the list.
        Dim RoomFirstID(500) As Integer
        Dim RoomCount As Short = 0
        Dim RAC_nFlg As Integer = 0
        Dim grilleDestination As Short = 0
        Dim point As String = ""
        Dim ductNotch As Short = 0
        Dim tempNotchStr As Short = 0
        Dim strFanType As String = ""

        Dim rotationHood As Short
        Dim strHin As String
        Dim sybCodeInout As Short
        Dim hoodNonFlg As Short
        Dim hontID As Short
        Dim BuzaiID As Short
        Dim kikiType As Short
        Dim strHoodCLR As String
        Dim symbolType As Short
        Dim strSymbol As String
        Dim kosu As Short
        Dim kikiSymbol As Short
        Dim notchName As String
        Dim ductLen As Single

        ' Cutting the grid to one row drops every data row from a previous run while keeping row
        ' 0, which is why all later loops over the grid start at 1.
        With flexKikiList
            .Rows.Count = 1
        End With
        CtlIndex = 0
        For i = 0 To 500
            RoomFirstID(i) = 0
        Next i

        ' Rows with Dp1 = 2 are excluded, and the ORDER BY returns parts grouped by HontID, so
        ' rows are appended in that order. The loop keeps only D, V and v parts.
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Dp1<>2 ORDER BY ZumenID,HontID,Syu,Kigou"
        gdbRD = gcmd.ExecuteReader

        Do Until gdbRD.Read = False
            Kigou = gdbRD("Kigou").ToString
            If Not (Kigou = "D" Or Kigou = "V" Or Kigou = "v") Then
                GoTo NextLoop14
            End If
            Hinban = gdbRD("Hinban").ToString

            ' Parts whose KikiFlg_N passes IsPAC_Set are skipped before any row is added, so their
            ' HontID is not recorded in RoomFirstID either.
            If IsPAC_Set(GetKikiFlg_N(Hinban)) = 1 Then
                GoTo NextLoop14
            End If

            ' Each pass grows the grid by one row and points CtlIndex at it; later lines in a pass
            ' use CtlIndex and Rows.Count - 1 for the same row.
            flexKikiList.Rows.Count += 1
            CtlIndex = flexKikiList.Rows.Count - 1

            flexKikiList.Item(CtlIndex, 11) = gdbRD("Hinban").ToString
            ' Every part row starts with count 1 in column 13; the merge stage later adds the
            ' counts of matching rows into the first one and zeroes the others.
            flexKikiList.Item(CtlIndex, 13) = 1
            flexKikiList.Item(CtlIndex, 21) = gdbRD("HontID").ToString
            flexKikiList.Item(CtlIndex, 22) = gdbRD("BuzaiID").ToString
            flexKikiList.Item(CtlIndex, 23) = gdbRD("Kigou").ToString

            ' D gives kind 1 with a fixed label. V and v give kind 2, and the label comes from the
            ' first matching flag test in order Sonota, Air, AirRAC, PAC, so a flag that passes
            ' both IsSonota and IsAir is labelled 循環機器.
            If gdbRD("Kigou").ToString = "D" Then
                ZumenType = 1
                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "常時機器"
            ElseIf gdbRD("Kigou").ToString = "V" Or gdbRD("Kigou").ToString = "v" Then
                ZumenType = 2

                Hinban = gdbRD("Hinban").ToString
                RAC_nFlg = GetKikiFlg_N(Hinban)

                If IsSonota(RAC_nFlg) = 1 Then
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "循環機器"
                ElseIf IsAir(RAC_nFlg) = 1 Then
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "空調機器"
                ElseIf IsAirRAC(RAC_nFlg) = 1 Then
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "空調機器"
                ElseIf IsPAC(RAC_nFlg) = 1 Then
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "空調機器"
                Else
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "局所機器"
                End If
            End If

            flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = ZumenType

            ' Column 7 is the legend check box, set from the global switch for this group; each
            ' later pass uses its own switch the same way.
            If gintLegend_fan = 1 Then
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
            Else
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
            End If

            ' The HontID text is stored into an Integer slot by implicit conversion, then
            ' RoomCount moves to the next slot.
            RoomFirstID(RoomCount) = gdbRD("HontID").ToString
            RoomCount = RoomCount + 1

            'グラビ被りのYヘッダ-
            Hinban = gdbRD("Hinban").ToString
            ' When the part's flags mark a Y-header hood, column 11 takes the text from
            ' getSizenYhood for this HontID; an empty result leaves the part number in place.
            If IsSizen_YHood(GetKikiFlg_N(Hinban)) = 1 Then
                Dim yHedStr As String = ""
                yHedStr = getSizenYhood(CIntSafty(gdbRD("HontID").ToString))
                If yHedStr <> "" Then
                    flexKikiList.Item(CtlIndex, 11) = yHedStr
                End If
            End If

            '給気設定されている換気扇
            rotationHood = 0
            ' A return of 1 moves the row to kind 11 for D or 21 for V/v and appends (給気設定) to the
            ' label, so a D fan becomes kind 11 labelled 常時機器(給気設定). Other return values keep kind
            ' 1 or 2.
            rotationHood = getDuctFanRotation(gdbRD("Hinban").ToString, CIntSafty(gdbRD("BuzaiID").ToString))
            If rotationHood = 1 Then
                If gdbRD("Kigou").ToString = "D" Then
                    ZumenType = 11
                Else
                    ZumenType = 21
                End If
                flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = ZumenType

                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) & "(給気設定)"
            End If

NextLoop14:
        Loop
        gdbRD.Close()

        '-------------------------------------------------------------------------------------
        '機器リスト②用（ファニル）
        '-------------------------------------------------------------------------------------
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Dp1<>2 ORDER BY ZumenID,HontID,Syu,Kigou"
        ' Same query as the first pass, but only J parts are kept. They get kind 4, which they
        ' share with supply grilles; later, column 23 = J sets them apart when the sort category
        ' is chosen.
        gdbRD = gcmd.ExecuteReader

        Do Until gdbRD.Read = False
            Kigou = gdbRD("Kigou").ToString
            If Not Kigou = "J" Then
                GoTo NextLoop
            End If

            flexKikiList.Rows.Count += 1
            CtlIndex = flexKikiList.Rows.Count - 1

            flexKikiList.Item(CtlIndex, 11) = gdbRD("Hinban").ToString
            flexKikiList.Item(CtlIndex, 13) = 1

            flexKikiList.Item(CtlIndex, 21) = gdbRD("HontID").ToString
            flexKikiList.Item(CtlIndex, 22) = gdbRD("BuzaiID").ToString
            flexKikiList.Item(CtlIndex, 23) = gdbRD("Kigou").ToString

            ZumenType = 4
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "ﾌｨﾙﾀｰﾕﾆｯﾄ"
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = ZumenType
            If gintLegend_filterunit = 1 Then
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
            Else
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
            End If

NextLoop:
        Loop
        gdbRD.Close()

        '-------------------------------------------------------------------------------------
        '機器リスト③用（グリラーなど）
        '-------------------------------------------------------------------------------------
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " ORDER BY ZumenID,HontID,Syu,Kigou"
        ' This query has no Dp1 filter, so grilles with Dp1 = 2 are listed here. The Select Case
        ' keeps A, G, H, X, Y, h and a.
        gdbRD = gcmd.ExecuteReader

        Do Until gdbRD.Read = False
            Kigou = gdbRD("Kigou").ToString

            Select Case Kigou
                Case "A", "G", "H", "X", "Y", "h", "a"
                Case Else
                    GoTo NextLoop15
            End Select

            strHin = gdbRD("Hinban").ToString
            ' A part number containing グリルなし is skipped unless Dp1 is 3; with Dp1 = 1 such a row
            ' is dropped, with Dp1 = 3 it is listed.
            If Not strHin.IndexOf("グリルなし") < 0 And CIntSafty(gdbRD("Dp1").ToString) <> 3 Then
                GoTo NextLoop15
            End If

            flexKikiList.Rows.Count += 1
            CtlIndex = flexKikiList.Rows.Count - 1

            flexKikiList.Item(CtlIndex, 11) = gdbRD("Hinban").ToString
            flexKikiList.Item(CtlIndex, 13) = 1
            flexKikiList.Item(CtlIndex, 21) = gdbRD("HontID").ToString
            flexKikiList.Item(CtlIndex, 22) = gdbRD("BuzaiID").ToString
            flexKikiList.Item(CtlIndex, 23) = gdbRD("Kigou").ToString

            ' Duct length comes from the first tblConnD row for this part. A Dp1 = 2 part is
            ' matched as BuzaiID_2, any other as BuzaiID_1, and with no row the length stays 0.
            Dim dp1Value As Short = CIntSafty(gdbRD("Dp1").ToString)
            ductLen = 0
            ' A separate command is used so gcmd, whose reader gdbRD is still being stepped, keeps
            ' its text.
            Dim dcmd1 As New OleDb.OleDbCommand
            dcmd1.Connection = gcnDatabase

            If dp1Value = 2 Then
                dcmd1.CommandText = "select * from tblConnD WHERE BuzaiID_2 = " & gdbRD("BuzaiID") & " ORDER BY BuzaiID_2"
            Else
                dcmd1.CommandText = "select * from tblConnD WHERE BuzaiID_1 = " & gdbRD("BuzaiID") & " ORDER BY BuzaiID_1"
            End If
            Dim dRD As OleDb.OleDbDataReader = dcmd1.ExecuteReader
            Do Until dRD.Read = False
                ductLen = CSngSafty(dRD("Dlen").ToString)
                Exit Do
            Loop

            dRD.Close()

            ' G and H become exhaust grilles, kind chosen by Dp1: 3 gives 330 plus the destination
            ' code, 4 gives 34 or 3401, 1 gives 31, 2 gives 32, anything else 3. Destination 2 and
            ' length 1.5 give kind 332, label 排気ｸﾞﾘﾙ(<name>:1.5m), column 36 = 1.5 and column 35 =
            ' 1.5m.
            If gdbRD("Kigou").ToString = "G" Or gdbRD("Kigou").ToString = "H" Then
                If CIntSafty(gdbRD("Dp1").ToString) = 3 Then
                    grilleDestination = getGrilleDestination(CIntSafty(gdbRD("BuzaiID").ToString))

                    ' Later stages treat 330 To 339 as one range, so this form stays inside it
                    ' only for destination codes 0 to 9.
                    ZumenType = 330 + grilleDestination

                    point = SetCodeFiguretoName("Grille_Destination", CStr(grilleDestination))
                    point = point & ":" & ductLen & "m"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ｸﾞﾘﾙ" & "(" & point & ")"
                    ' Column 36 keeps the length as a number for the merge and letter comparisons;
                    ' column 35 keeps it as text with m, which is what the tblZukeiKigou NotchType
                    ' match compares.
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = ductLen
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = ductLen & "m"

                Else
                    ' For Dp1 = 4 destination 0 keeps kind 34 with 立下り and destination 1 gives
                    ' 3401 with 立上り; other destination values keep kind 34.
                    If CIntSafty(gdbRD("Dp1").ToString) = 4 Then
                        ZumenType = 34
                        grilleDestination = getGrilleDestination_4(CIntSafty(gdbRD("BuzaiID").ToString))
                        Select Case grilleDestination
                            Case 0
                                ZumenType = 34
                            Case 1
                                ZumenType = 3400 + grilleDestination
                        End Select

                        Select Case grilleDestination
                            Case 0
                                point = "立下り"
                            Case 1
                                point = "立上り"
                        End Select

                        point = point & ":" & ductLen & "m"
                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ｸﾞﾘﾙ" & "(" & point & ")"
                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = ductLen
                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = ductLen & "m"
                    Else
                        ' Dp1 = 1 rows get no length text in columns 35 and 36, so their length
                        ' never splits them from other rows of the same kind.
                        If CIntSafty(gdbRD("Dp1").ToString) = 1 Then
                            ZumenType = 31
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ｸﾞﾘﾙ(分離元)"
                        Else
                            ' Dp1 = 2 grilles are labelled 立上り with the length read through
                            ' BuzaiID_2; the first label assignment is replaced right after by the
                            ' one carrying the length.
                            If CIntSafty(gdbRD("Dp1").ToString) = 2 Then
                                ZumenType = 32
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ｸﾞﾘﾙ"
                                point = "立上り"
                                point = point & ":" & ductLen & "m"
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ｸﾞﾘﾙ" & "(" & point & ")"
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = ductLen
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = ductLen & "m"
                            Else
                                ZumenType = 3
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ｸﾞﾘﾙ"
                            End If
                        End If
                    End If
                End If
            ElseIf gdbRD("Kigou").ToString = "A" Or gdbRD("Kigou").ToString = "a" Then
                ' A and a mirror the G/H rules as supply grilles: Dp1 = 3 gives 430 plus
                ' destination, 4 gives 44 or 4401, 1 gives 41, 2 gives 42, else 4.
                If CIntSafty(gdbRD("Dp1").ToString) = 3 Then
                    grilleDestination = getGrilleDestination(CIntSafty(gdbRD("BuzaiID").ToString))

                    ZumenType = 430 + grilleDestination

                    point = SetCodeFiguretoName("Grille_Destination", CStr(grilleDestination))
                    point = point & ":" & ductLen & "m"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ｸﾞﾘﾙ" & "(" & point & ")"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = ductLen
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = ductLen & "m"
                Else
                    If CIntSafty(gdbRD("Dp1").ToString) = 4 Then
                        ZumenType = 44
                        grilleDestination = getGrilleDestination_4(CIntSafty(gdbRD("BuzaiID").ToString))
                        Select Case grilleDestination
                            Case 0
                                ZumenType = 44
                            Case 1
                                ZumenType = 4400 + grilleDestination
                        End Select

                        Select Case grilleDestination
                            Case 0
                                point = "立下り"
                            Case 1
                                point = "立上り"
                        End Select

                        point = point & ":" & ductLen & "m"
                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ｸﾞﾘﾙ" & "(" & point & ")"
                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = ductLen
                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = ductLen & "m"
                    Else
                        If CIntSafty(gdbRD("Dp1").ToString) = 1 Then
                            ZumenType = 41
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ｸﾞﾘﾙ(分離元)"
                        Else
                            If CIntSafty(gdbRD("Dp1").ToString) = 2 Then
                                ZumenType = 42
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ｸﾞﾘﾙ"
                                point = "立上り"
                                point = point & ":" & ductLen & "m"
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ｸﾞﾘﾙ" & "(" & point & ")"
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = ductLen
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = ductLen & "m"
                            Else
                                ZumenType = 4
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ｸﾞﾘﾙ"
                            End If
                        End If
                    End If
                End If
            ElseIf gdbRD("Kigou").ToString = "Y" Then
                ' Y, X and h rows get a fixed kind and a fixed symbol in column 19 and no length,
                ' so their merging depends only on columns 25, 23 and 18 and the notch and CLR
                ' settings.
                ZumenType = 3
                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "HSｸﾞﾘﾙ"
                flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolAirInVHS
            ElseIf gdbRD("Kigou").ToString = "X" Then
                ZumenType = 4
                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "VHSｸﾞﾘﾙ"
                flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolAirOutVHS
            ElseIf gdbRD("Kigou").ToString = "h" Then
                ZumenType = 3
                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "厨房ﾌｰﾄﾞ"
                flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolAirInKitchen
            End If

            ' Kind is written after the branches; the check box follows gintLegend_grille for
            ' every row of this pass.
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = ZumenType
            If gintLegend_grille = 1 Then
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
            Else
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
            End If

NextLoop15:
        Loop
        gdbRD.Close()

        '-------------------------------------------------------------------------------------
        '機器リスト④用（ツバ1、ツバ2）換気扇取り付け部　EとFは同一機種なら省略
        '-------------------------------------------------------------------------------------
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Dp1<>2 ORDER BY ZumenID,HontID,Syu,Kigou"
        ' Dp1 = 2 rows are excluded, so the duct length below is read through BuzaiID_1 alone.
        ' Only E and F parts are kept.
        gdbRD = gcmd.ExecuteReader

        Do Until gdbRD.Read = False
            Kigou = gdbRD("Kigou").ToString
            If Not (Kigou = "E" Or Kigou = "F") Then
                GoTo NextLoop8
            End If

            sybCodeInout = 0
            ' Two checks can drop the part before a row is added: getSizenYhood_Hon returning 1
            ' for its HontID, or IsHoodNon on its flags.
            sybCodeInout = getSizenYhood_Hon(CIntSafty(gdbRD("HontID").ToString))

            hoodNonFlg = 0
            hoodNonFlg = IsHoodNon(GetKikiFlg_N(gdbRD("Hinban").ToString))
            If hoodNonFlg = 1 Then
                GoTo NextLoop8
            End If

            If sybCodeInout = 1 Then
                GoTo NextLoop8
            End If

            flexKikiList.Rows.Count += 1
            CtlIndex = flexKikiList.Rows.Count - 1

            flexKikiList.Item(CtlIndex, 11) = gdbRD("Hinban").ToString
            flexKikiList.Item(CtlIndex, 13) = 1
            flexKikiList.Item(CtlIndex, 21) = gdbRD("HontID").ToString
            flexKikiList.Item(CtlIndex, 22) = gdbRD("BuzaiID").ToString
            flexKikiList.Item(CtlIndex, 23) = gdbRD("Kigou").ToString

            Dim dp1Value As Short = CIntSafty(gdbRD("Dp1").ToString)
            ductLen = 0
            Dim dcmd1 As New OleDb.OleDbCommand
            dcmd1.Connection = gcnDatabase

            dcmd1.CommandText = "select * from tblConnD WHERE BuzaiID_1 = " & gdbRD("BuzaiID") & " ORDER BY BuzaiID_1"
            Dim dRD As OleDb.OleDbDataReader = dcmd1.ExecuteReader
            Do Until dRD.Read = False
                ductLen = CSngSafty(dRD("Dlen").ToString)
                Exit Do
            Loop

            dRD.Close()

            ' Syu sets the hood side. EA gives an exhaust hood of kind 3, and OA gives a supply
            ' hood of kind 4. When Dp1 is 41 or 42 the kind becomes 300 or 400 plus Dp1, such as
            ' 342 for EA with Dp1 42, and the destination name and length are added.
            If gdbRD("Syu").ToString = "EA" Then
                ZumenType = 3
                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ﾌｰﾄﾞ"
                flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolHoodEx

                ' Kinds 341 and 342 are above 340, so the later merge and letter passes compare
                ' lengths for them; the other branch sets column 36 to 0 so such rows compare
                ' equal.
                If (dp1Value = 41 Or dp1Value = 42) Then   '給気の場合（天吊りの場合など）
                    grilleDestination = getHoodDestination(CIntSafty(gdbRD("BuzaiID").ToString))
                    ZumenType = 300 + dp1Value

                    point = SetCodeFiguretoName("Hood_Destination", CStr(grilleDestination))
                    point = point & ":" & ductLen & "m"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ﾌｰﾄﾞ" & "(" & point & ")"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = ductLen
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = ductLen & "m"
                Else
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = 0
                End If

            ElseIf gdbRD("Syu").ToString = "OA" Then
                ZumenType = 4
                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ﾌｰﾄﾞ"

                Hinban = gdbRD("Hinban").ToString
                RAC_nFlg = GetKikiFlg_N(Hinban)
                ' A part flagged by IsQhi_Hood is labelled 給排ﾌｰﾄﾞ with the Fan8 symbol, but with
                ' Dp1 41 or 42 the label is overwritten by 給気ﾌｰﾄﾞ(...) below while the symbol
                ' stays.
                If IsQhi_Hood(RAC_nFlg) = 1 Then
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給排ﾌｰﾄﾞ"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolFan8
                Else
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolHoodSp
                End If

                If (dp1Value = 41 Or dp1Value = 42) Then   '給気の場合（天吊りの場合など）
                    grilleDestination = getHoodDestination(CIntSafty(gdbRD("BuzaiID").ToString))
                    ZumenType = 400 + dp1Value

                    point = SetCodeFiguretoName("Hood_Destination", CStr(grilleDestination))
                    point = point & ":" & ductLen & "m"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ﾌｰﾄﾞ" & "(" & point & ")"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = ductLen
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = ductLen & "m"
                Else
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = 0
                End If
            End If

            flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = ZumenType
            If gintLegend_hood = 1 Then
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
            Else
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
            End If

NextLoop8:
        Loop
        gdbRD.Close()

        '-------------------------------------------------------------------------------------
        '機器リスト⑤用（分岐ヘッダー管）
        '-------------------------------------------------------------------------------------
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Kigou='C' ORDER BY ZumenID,HontID,Syu,Kigou"
        ' The SQL already limits rows to Kigou C; the loop test accepts C or c. Chambers get kind
        ' 6 and follow gintLegend_branch, like the later fittings passes.
        gdbRD = gcmd.ExecuteReader

        Do Until gdbRD.Read = False
            Kigou = gdbRD("Kigou").ToString
            If Not (Kigou = "C" Or Kigou = "c") Then
                GoTo NextLoop16
            End If

            flexKikiList.Rows.Count += 1
            CtlIndex = flexKikiList.Rows.Count - 1

            flexKikiList.Item(CtlIndex, 11) = gdbRD("Hinban").ToString
            flexKikiList.Item(CtlIndex, 13) = 1

            flexKikiList.Item(CtlIndex, 21) = gdbRD("HontID").ToString
            flexKikiList.Item(CtlIndex, 22) = gdbRD("BuzaiID").ToString
            flexKikiList.Item(CtlIndex, 23) = gdbRD("Kigou").ToString

            ZumenType = 6
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "ﾁｬﾝﾊﾞｰ"
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolChanber
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = ZumenType
            If gintLegend_branch = 1 Then
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
            Else
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
            End If
NextLoop16:
        Loop
        gdbRD.Close()

        '-------------------------------------------------------------------------------------
        '機器リスト⑥用（Y管・分岐フランジなど）
        '-------------------------------------------------------------------------------------
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Kigou='B' ORDER BY ZumenID,HontID,Syu,Kigou"
        ' Branch fittings with Kigou B get kind 7 and the Y-tube symbol; nothing is looked up for
        ' them, so their kind stays 7.
        gdbRD = gcmd.ExecuteReader

        Do Until gdbRD.Read = False
            Kigou = gdbRD("Kigou").ToString
            If Not (Kigou = "B") Then
                GoTo NextLoop17
            End If

            flexKikiList.Rows.Count += 1
            CtlIndex = flexKikiList.Rows.Count - 1

            flexKikiList.Item(CtlIndex, 11) = gdbRD("Hinban").ToString
            flexKikiList.Item(CtlIndex, 13) = 1

            flexKikiList.Item(CtlIndex, 21) = gdbRD("HontID").ToString
            flexKikiList.Item(CtlIndex, 22) = gdbRD("BuzaiID").ToString
            flexKikiList.Item(CtlIndex, 23) = gdbRD("Kigou").ToString

            ZumenType = 7
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "Ｙ管"
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolYKan
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = ZumenType
            If gintLegend_branch = 1 Then
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
            Else
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
            End If
NextLoop17:
        Loop
        gdbRD.Close()

        '-------------------------------------------------------------------------------------
        '機器リスト⑦用（T管Y管）
        '-------------------------------------------------------------------------------------
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Kigou='T' ORDER BY ZumenID,HontID,Syu,Kigou"
        ' T parts start at kind 9. The first tbl_branchY_V row for the part number with connect =
        ' 2 supplies a branch code, which is appended to the kind below.
        gdbRD = gcmd.ExecuteReader

        Do Until gdbRD.Read = False
            Kigou = gdbRD("Kigou").ToString
            If Not (Kigou = "T") Then
                GoTo NextLoop18
            End If

            flexKikiList.Rows.Count += 1
            CtlIndex = flexKikiList.Rows.Count - 1

            flexKikiList.Item(CtlIndex, 11) = gdbRD("Hinban").ToString
            flexKikiList.Item(CtlIndex, 13) = 1

            flexKikiList.Item(CtlIndex, 21) = gdbRD("HontID").ToString
            flexKikiList.Item(CtlIndex, 22) = gdbRD("BuzaiID").ToString
            flexKikiList.Item(CtlIndex, 23) = gdbRD("Kigou").ToString

            ZumenType = 9
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "T管Y管"
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolYKan
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = ZumenType
            If gintLegend_branch = 1 Then
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
            Else
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
            End If

            Dim connectNo As Short = 2
            Dim branchCode As Short = 0
            gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Trim(gdbRD("Hinban").ToString) & "' AND connect=" & connectNo & " Order by PN_branchY"
            gdbRDMst = gcmdMst.ExecuteReader
            Do Until gdbRDMst.Read = False
                branchCode = CIntSafty(gdbRDMst("Code").ToString)
                Exit Do
            Loop
            gdbRDMst.Close()

            ' Code is 0 when no master row exists. Because the string from CStr is converted back
            ' to a number for the addition, kind 9 with code 3 gives 93, and code 0 leaves 90.
            flexKikiList.Item(CtlIndex, 18) = ZumenType * 10 + CStr(branchCode)

            ' Codes 1 to 4 replace the part text in column 11 with a fixed tube name; other codes
            ' keep the part number.
            Select Case branchCode
                Case 1
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 11) = "T管"
                Case 2
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 11) = "T管(片落あり)"
                Case 3
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 11) = "Y管"
                Case 4
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 11) = "Y管(片落あり)"
            End Select

NextLoop18:
        Loop
        gdbRD.Close()

        '-------------------------------------------------------------------------------------
        '機器リスト⑧用（合流Y管）
        '-------------------------------------------------------------------------------------
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Kigou='t' ORDER BY ZumenID,HontID,Syu,Kigou"
        gdbRD = gcmd.ExecuteReader

        Do Until gdbRD.Read = False
            Kigou = gdbRD("Kigou").ToString
            If Not (Kigou = "t") Then
                GoTo NextLoop19
            End If

            flexKikiList.Rows.Count += 1
            CtlIndex = flexKikiList.Rows.Count - 1

            flexKikiList.Item(CtlIndex, 11) = gdbRD("Hinban").ToString
            flexKikiList.Item(CtlIndex, 13) = 1

            flexKikiList.Item(CtlIndex, 21) = gdbRD("HontID").ToString
            flexKikiList.Item(CtlIndex, 22) = gdbRD("BuzaiID").ToString
            flexKikiList.Item(CtlIndex, 23) = gdbRD("Kigou").ToString

            ZumenType = 7
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "合流管"
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolYKan
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = ZumenType
            If gintLegend_branch = 1 Then
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
            Else
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
            End If
            Dim connectNo As Short = 2
            Dim branchCode As Short = 0
            gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Trim(gdbRD("Hinban").ToString) & "' AND connect=" & connectNo & " Order by PN_branchY"
            gdbRDMst = gcmdMst.ExecuteReader
            Do Until gdbRDMst.Read = False
                branchCode = CIntSafty(gdbRDMst("Code").ToString)
                Exit Do
            Loop
            gdbRDMst.Close()

            ' Merge tubes use the same lookup as the T pass, so kind 7 with code 2 becomes 72.
            ' Their column 11 text is not replaced.
            flexKikiList.Item(CtlIndex, 18) = ZumenType * 10 + CStr(branchCode)

NextLoop19:
        Loop
        gdbRD.Close()

        '-------------------------------------------------------------------------------------
        '機器リスト⑨用（片落管）
        '-------------------------------------------------------------------------------------
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Kigou='K' ORDER BY ZumenID,HontID,Syu,Kigou"
        gdbRD = gcmd.ExecuteReader

        Do Until gdbRD.Read = False
            Kigou = gdbRD("Kigou").ToString
            If Not (Kigou = "K") Then
                GoTo NextLoop20
            End If

            flexKikiList.Rows.Count += 1
            CtlIndex = flexKikiList.Rows.Count - 1

            Hinban = gdbRD("Hinban").ToString
            ' A master row keyed by the old part number turns column 11 into the first New_Hinban
            ' found; with no row the part number is kept as read.
            gcmdMst.CommandText = "select * from MstHinS14 WHERE Old_Hinban='" & Trim(gdbRD("Hinban").ToString) & "' ORDER BY Old_Hinban"
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows Then
                Do Until gdbRDMst.Read = False
                    Hinban = Trim(gdbRDMst("New_Hinban"))
                    Exit Do
                Loop
            End If
            gdbRDMst.Close()

            flexKikiList.Item(CtlIndex, 11) = Hinban
            flexKikiList.Item(CtlIndex, 13) = 1

            flexKikiList.Item(CtlIndex, 21) = gdbRD("HontID").ToString
            flexKikiList.Item(CtlIndex, 22) = gdbRD("BuzaiID").ToString
            flexKikiList.Item(CtlIndex, 23) = gdbRD("Kigou").ToString

            ZumenType = 8
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "片落管"
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolKKan
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = ZumenType
            If gintLegend_branch = 1 Then
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
            Else
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
            End If
NextLoop20:
        Loop
        gdbRD.Close()

        '-------------------------------------------------------------------------------------
        '機器リスト⑩用（消音Box）
        '-------------------------------------------------------------------------------------
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Kigou='M' ORDER BY ZumenID,HontID,Syu,Kigou"
        ' Silencer boxes get kind 10 and the SBox symbol; they share gintLegend_branch with the
        ' other fittings.
        gdbRD = gcmd.ExecuteReader

        Do Until gdbRD.Read = False
            Kigou = gdbRD("Kigou").ToString
            If Not (Kigou = "M") Then
                GoTo NextLoop21
            End If

            flexKikiList.Rows.Count += 1
            CtlIndex = flexKikiList.Rows.Count - 1

            flexKikiList.Item(CtlIndex, 11) = gdbRD("Hinban").ToString
            flexKikiList.Item(CtlIndex, 13) = 1

            flexKikiList.Item(CtlIndex, 21) = gdbRD("HontID").ToString
            flexKikiList.Item(CtlIndex, 22) = gdbRD("BuzaiID").ToString
            flexKikiList.Item(CtlIndex, 23) = gdbRD("Kigou").ToString

            ZumenType = 10
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "消音Box"
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolSBox
            flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = ZumenType

            If gintLegend_branch = 1 Then
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
            Else
                flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
            End If
NextLoop21:
        Loop
        gdbRD.Close()

        '-------------------------------------------------------------------------------------
        '機器リスト⑪用（スイッチ）
        '-------------------------------------------------------------------------------------
        For i = 0 To RoomCount - 1
            ' Searching only slots 0 to i-1 finds a HontID already handled, so each distinct room
            ' is queried once; for {5, 5, 7} the entry at index 1 is skipped, while index 0
            ' searches zero slots and gets -1.
            If Array.IndexOf(RoomFirstID, RoomFirstID(i), 0, i) >= 0 Then
                Continue For
            End If
            ' Component rows with Syu > 1 for the room are read, and only those whose HinbanB
            ' flags pass IsSW become rows. Their count comes from Daisu, column 22 is 0 and column
            ' 23 is SW.
            gcmd.CommandText = "select * from tblBuzaiK WHERE RoomID=" & RoomFirstID(i) & " AND Syu>1 ORDER BY RoomID,Syu"
            gdbRD = gcmd.ExecuteReader

            Do Until gdbRD.Read = False
                Hinban = gdbRD("HinbanB").ToString
                RAC_nFlg = GetKikiFlg_N(Hinban)
                If IsSW(RAC_nFlg) < 1 Then
                    GoTo NextLoop22
                End If
                flexKikiList.Rows.Count += 1
                CtlIndex = flexKikiList.Rows.Count - 1

                flexKikiList.Item(CtlIndex, 11) = gdbRD("HinbanB").ToString
                flexKikiList.Item(CtlIndex, 13) = gdbRD("Daisu").ToString

                flexKikiList.Item(CtlIndex, 21) = RoomFirstID(i)
                flexKikiList.Item(CtlIndex, 22) = 0
                flexKikiList.Item(CtlIndex, 23) = "SW"

                ZumenType = 5
                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "ｽｲｯﾁ"
                flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = ZumenType

                If gintLegend_switch = 1 Then
                    flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
                Else
                    flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
                End If
NextLoop22:
            Loop
            gdbRD.Close()
        Next i

        '-------------------------------------------------------------------------------------
        '機器リスト⑫追加用（ダクト）
        '-------------------------------------------------------------------------------------
        Call KikiList_Duct(RoomCount, RoomFirstID)

        '-------------------------------------------------------------------------------------
        '図面種類、回数を設定する（シンボル対象で設定)     1=常時  2=循環　3=給気
        '-------------------------------------------------------------------------------------
        For i = 1 To flexKikiList.Rows.Count - 1
            ' An E/F row with no tblPointD entry and HontID 0 gets count 0, so the deletion step
            ' below removes it even if merged counts were added to it.
            If flexKikiList.Item(i, 23) = "E" Or flexKikiList.Item(i, 23) = "F" Then
                gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & flexKikiList.Item(i, 22) & " ORDER BY BuzaiID"
                gdbRD = gcmd.ExecuteReader
                If Not gdbRD.HasRows Then
                    If CIntSafty(flexKikiList.Item(i, 21)) = 0 Then
                        flexKikiList.Item(i, 13) = 0
                    End If
                End If
                gdbRD.Close()
            End If
        Next i

        '-------------------------------------------------------------------------------------
        '機器リスト表のタイプフラグを設定する
        '図面種類、回数を設定する           1=常時  2=循環　3=給気
        '-------------------------------------------------------------------------------------
        For i = 1 To flexKikiList.Rows.Count - 1
            ' For fan rows the first tblHinbanD row gives TypeFlg, the option suffix appended to
            ' column 11, and the raw SelectNotch kept in column 34, where 0 stays 0. The local
            ' copy is raised from 0 to 1 because it is used as a 1-based combo position.
            If flexKikiList.Item(i, 23) = "D" Or flexKikiList.Item(i, 23) = "V" Or
                flexKikiList.Item(i, 23) = "v" Then
                gcmd.CommandText = "select * from tblHinbanD WHERE BuzaiID=" & flexKikiList.Item(i, 22) & " ORDER BY ZumenID,BuzaiID"
                gdbRD = gcmd.ExecuteReader
                Do Until gdbRD.Read = False
                    flexKikiList.Item(i, 17) = gdbRD("TypeFlg").ToString
                    If Trim(gdbRD("opt").ToString) <> "" Then
                        flexKikiList.Item(i, 11) = flexKikiList.Item(i, 11) & gdbRD("opt").ToString
                    End If

                    tempNotchStr = CIntSafty(gdbRD("SelectNotch").ToString)
                    ductNotch = CIntSafty(gdbRD("NotchType").ToString)

                    flexKikiList.Item(i, 34) = tempNotchStr

                    If tempNotchStr = 0 Then
                        tempNotchStr = 1
                    End If

                    If ductNotch > 0 Then
                        ' frmMain.cboNotch is used as a scratch list: it is cleared and refilled
                        ' for each row with a NotchType, and column 35 then takes the entry at the
                        ' chosen notch position, or 強弱なし when that entry is empty.
                        frmMain.cboNotch.Items.Clear()

                        SetNotch(ductNotch, frmMain.cboNotch)

                        '強弱追加-----------------------------------------------------------------------
                        Hinban = gdbRD("Hinban").ToString
                        Dim RAC_nFlgGyoumu10 As Integer = GetKikiFlg_N(Hinban)

                        ' For Gyoumu10 parts the combo and lstNotch10 are refilled from code
                        ' tables; the V variant of Gyoumu12 uses the K table. lstNotch10 holds the
                        ' SA/RA code pairs that decide the notch position.
                        If IsGyoumu10(RAC_nFlgGyoumu10) = 1 Then
                            If IsGyoumu12(RAC_nFlgGyoumu10) = 1 Then
                                If flexKikiList.Item(i, 23) = "V" Then
                                    SetCodeFigureforCombo("Gyoumu12K", "Name", frmMain.cboNotch)
                                    SetCodeFigureforList("Gyoumu12K", "Code2", frmMain.lstNotch10)
                                Else
                                    SetCodeFigureforCombo("Gyoumu12", "Name", frmMain.cboNotch)
                                    SetCodeFigureforList("Gyoumu12", "Code2", frmMain.lstNotch10)
                                End If
                            Else
                                SetCodeFigureforCombo("Gyoumu10", "Name", frmMain.cboNotch)
                                SetCodeFigureforList("Gyoumu10", "Code2", frmMain.lstNotch10)
                            End If

                            Dim tempNotchRAGM As Short = 0
                            Dim tempNotchSAGM As Short = 0
                            Dim tempNotchCallGM As String = ""
                            Dim notchNumberGM As Short = 0

                            tempNotchSAGM = CIntSafty(gdbRD("SASelectNotch").ToString)
                            tempNotchRAGM = CIntSafty(gdbRD("RASelectNotch").ToString)

                            ' SA and RA notches are joined as two-digit pairs, so SA 3 and RA 12
                            ' give 0312. If that string is at index 4 of lstNotch10 the position
                            ' becomes 5 and column 35 takes cboNotch item 4; with no match the
                            ' SelectNotch position stays.
                            tempNotchCallGM = Format(tempNotchSAGM, "00") & Format(tempNotchRAGM, "00")

                            For notchNumberGM = 0 To frmMain.lstNotch10.Items.Count - 1
                                If frmMain.lstNotch10.Items(notchNumberGM) = tempNotchCallGM Then
                                    tempNotchStr = notchNumberGM + 1
                                    Exit For
                                End If
                            Next
                        End If
                        '-------------------------------------------------------------------------------

                        If frmMain.cboNotch.Items(tempNotchStr - 1) = "" Then
                            flexKikiList.Item(i, 35) = "強弱なし"
                        Else
                            flexKikiList.Item(i, 35) = frmMain.cboNotch.Items(tempNotchStr - 1)
                        End If
                    End If

                    Exit Do
                Loop
                gdbRD.Close()

                ' Hood colour text in column 37 is filled only for parts passing
                ' IsKityou_Kabe_New; for other rows it keeps what it already held.
                hontID = CIntSafty(flexKikiList.Item(i, 21))
                BuzaiID = CIntSafty(flexKikiList.Item(i, 22))
                Hinban = flexKikiList.Item(i, 11)
                kikiType = CIntSafty(flexKikiList.Item(i, 18))

                strHoodCLR = ""
                If IsKityou_Kabe_New(GetKikiFlg_N(Hinban)) = 1 Then
                    strHoodCLR = getHoodCLR(Hinban, hontID, BuzaiID, kikiType)
                    flexKikiList.Item(i, 37) = strHoodCLR
                End If

                ' TypeFlg from column 17 chooses the drawing symbol in column 19. Most groups map
                ' straight to one symbol number; the 9/12/35/90/120/350 group starts at 5 and is
                ' then overridden by master flags.
                Select Case CShort(flexKikiList.Item(i, 17))
                    Case 1, 24       '1=インバータ制御の19K(KV)及び09KB(KV)
                        symbolType = 9
                    Case 23      'インバータ制御
                        symbolType = 22
                    Case 4, 11, 14, 41       '2=インバータ制御の19K(KV)以外＋KPV（KV以外）-KVE
                        symbolType = 6
                    Case 9, 12, 35, 90, 120, 350
                        symbolType = 5           '3=KTV-KVE以外の7段ファン
                        Hinban = flexKikiList.Item(i, 11)
                        strHin = ""
                        RAC_nFlg = 0
                        ' The part text, including any appended option, is mapped to MainPN
                        ' through MstHin0New and then to KikiFlg_N through MstHinS0New. Neither
                        ' loop exits early, so the last row read wins, and with no rows the flag
                        ' stays 0.
                        If Hinban <> "" Then
                            strHin = Hinban
                            gcmdMst.CommandText = "select * from MstHin0New  WHERE Hinban='" & Hinban & "'"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do Until gdbRDMst.Read = False
                                strHin = gdbRDMst("MainPN").ToString
                            Loop
                            gdbRDMst.Close()

                            gcmdMst.CommandText = "select * from MstHinS0New  WHERE MainPN='" & strHin & "'"
                            gdbRDMst = gcmdMst.ExecuteReader
                            Do Until gdbRDMst.Read = False
                                RAC_nFlg = gdbRDMst("KikiFlg_N").ToString
                            Loop
                            gdbRDMst.Close()
                        End If

                        ' The flag tests run in order and each match overwrites the last, so a
                        ' flag passing both IsSizen_Ten and IsKityou_Ten ends with 27.
                        If IsSizen_Ten(RAC_nFlg) = 1 Then  '天吊り
                            symbolType = 47
                        End If
                        If IsSizen_Kamati(RAC_nFlg) = 1 Then
                            symbolType = 921
                        End If
                        If IsKityou_Kabe(RAC_nFlg) = 1 Then   'インバータ制御
                            symbolType = 8
                        End If
                        If IsKityou_Ten(RAC_nFlg) = 1 Then
                            symbolType = 27
                        End If
                    Case 34      'MRファン
                        symbolType = 51
                    Case 92, 920
                        symbolType = 5        '4=KHVE（ZTV用の4段ファン
                    Case Else
                        symbolType = 27       '5
                End Select

                flexKikiList.Item(i, 19) = symbolType
            ElseIf flexKikiList.Item(i, 23) = "J" Then
                ' Filter units take the J-unit symbol and R rows the Bezier symbol; other Kigou
                ' values keep any symbol set by their pass.
                flexKikiList.Item(i, 19) = Zukei.ZukeiType.zktSymbolJUnit
            ElseIf flexKikiList.Item(i, 23) = "R" Then
                flexKikiList.Item(i, 19) = Zukei.ZukeiType.zktBezier
            End If

            ' Column 25 is the matching key for presets, merging and lettering. It copies column
            ' 11, except that X and Y rows use VHS and HS, so all such grilles share one key
            ' whatever their part numbers.
            flexKikiList.Item(i, 25) = flexKikiList.Item(i, 11)
            If flexKikiList.Item(i, 23) = "X" Then
                flexKikiList.Item(i, 25) = "VHS"
            End If
            If flexKikiList.Item(i, 23) = "Y" Then
                flexKikiList.Item(i, 25) = "HS"
            End If

            '図面種類[1]-回数[2]
            ZumenType = 1

            ' The raw notch from column 34 is compared here, so a row whose SelectNotch was 0
            ' needs a preset with notch 0.
            tempNotchStr = CIntSafty(flexKikiList.Item(i, 34))
            strFanType = Trim(flexKikiList.Item(i, 37))

            Select Case flexKikiList.Item(i, 23)
                Case "D", "V", "J", "E", "F", "A", "G", "H", "B", "C", "K", "T", "X", "Y", "v", "h", "M", "t", "a", "c"

                    ' Presets are looked up by drawing, ZumenType 1, the row's kind and its key.
                    ' For Kigou not covered by the existing rule, SelectNotch must match when
                    ' gintLegend_Notch_D is 1, and HoodCLR must match when gintLegend_HoodCLR_D is
                    ' 1.
                    gcmd.CommandText = "SELECT * from tblZukeiKigou " &
                        " WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & ZumenType &
                        " AND KikiType=" & flexKikiList.Item(i, 18) &
                        " AND Hinban='" & flexKikiList.Item(i, 25) & "'"
                    gdbRD = gcmd.ExecuteReader
                    If gdbRD.HasRows Then
                        Do Until gdbRD.Read = False
                            ' Hoods above kind 340 and all A/a/G/H grilles are matched on
                            ' NotchType against column 35. For these rows column 35 holds the
                            ' length text such as 2.5m, or nothing. The first matching
                            ' tblZukeiKigou row decides the letter.
                            If (flexKikiList.Item(i, 23) = "E" Or flexKikiList.Item(i, 23) = "F") And CIntSafty(flexKikiList.Item(i, 18)) > 340 Then
                                If Trim(gdbRD("NotchType").ToString) = Trim(flexKikiList.Item(i, 35)) Then
                                    flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString)
                                    Exit Do
                                Else
                                    flexKikiList.Item(i, 8) = ""
                                End If
                            ElseIf flexKikiList.Item(i, 23) = "A" Or
                                flexKikiList.Item(i, 23) = "a" Or
                                flexKikiList.Item(i, 23) = "G" Or
                                flexKikiList.Item(i, 23) = "H" Then

                                If Trim(gdbRD("NotchType").ToString) = Trim(flexKikiList.Item(i, 35)) Then
                                    flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString)
                                    Exit Do
                                Else
                                    flexKikiList.Item(i, 8) = ""
                                End If
                            Else
                                If gintLegend_Notch_D = 1 Then
                                    ' Some failed comparisons clear column 8 and continue; when no
                                    ' preset row matches, column 8 keeps what it already held,
                                    ' which is empty for a new row.
                                    If Trim(gdbRD("SelectNotch").ToString) = tempNotchStr Then
                                        If gintLegend_HoodCLR_D = 1 Then
                                            If Trim(gdbRD("HoodCLR").ToString) = strFanType Then
                                                flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString)
                                                Exit Do
                                            End If
                                        Else
                                            flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString)
                                            Exit Do
                                        End If
                                    Else
                                        flexKikiList.Item(i, 8) = ""
                                    End If
                                Else
                                    If gintLegend_HoodCLR_D = 1 Then
                                        If Trim(gdbRD("HoodCLR").ToString) = strFanType Then
                                            flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString)
                                            Exit Do
                                        Else
                                            flexKikiList.Item(i, 8) = ""
                                        End If
                                    Else
                                        flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString)
                                        Exit Do
                                    End If

                                End If
                            End If
                        Loop
                    End If
                    gdbRD.Close()
            End Select
        Next i

        'シンボルをまとめる　図面種類[1]-回数[2]-機種ＣＤ[7]-符号1[1]-符号2[1]-Notchあり[1]
        msg = ""
        kosu = 0
        kikiSymbol = 0
        notchName = ""
        ductLen = 0
        ' Rows are merged into the first row that shares key, Kigou and kind. Length must also
        ' match for E/F hoods above 340 and for the listed grille kinds, and notch or CLR must
        ' match when their settings are 1. Three identical D rows with count 1 end with counts 3,
        ' 0, 0.
        For CtlIndex = 1 To flexKikiList.Rows.Count - 1
            strSymbol = flexKikiList.Item(CtlIndex, 25)
            msg = flexKikiList.Item(CtlIndex, 23)  '記号
            kosu = flexKikiList.Item(CtlIndex, 13)    '個数
            kikiSymbol = flexKikiList.Item(CtlIndex, 18)   'シンボル
            ductLen = CSngSafty(flexKikiList.Item(CtlIndex, 36))
            tempNotchStr = CIntSafty(flexKikiList.Item(CtlIndex, 34))
            notchName = Trim(CStr(flexKikiList.Item(CtlIndex, 35)))
            strFanType = Trim(flexKikiList.Item(CtlIndex, 37))
            ' Rows already zeroed are still visited but add 0, so a row can gain counts only from
            ' rows after it.
            For i2 = CtlIndex + 1 To flexKikiList.Rows.Count - 1
                If flexKikiList.Item(i2, 25) = strSymbol And flexKikiList.Item(i2, 23) = msg And flexKikiList.Item(i2, 18) = kikiSymbol Then
                    If msg = "E" Or msg = "F" Then
                        If kikiSymbol > 340 Then
                            If CSngSafty(flexKikiList.Item(i2, 36)) <> ductLen Then
                                GoTo CONTINUE_MERGE_ROOP
                            End If
                        End If
                    End If

                    If msg = "A" Or msg = "a" Or msg = "G" Or msg = "H" Then
                        Select Case kikiSymbol
                            Case 32, 33, 330 To 339, 34, 42, 43, 44, 430 To 439, 3401, 4401
                                If CSngSafty(flexKikiList.Item(i2, 36)) <> ductLen Then
                                    GoTo CONTINUE_MERGE_ROOP
                                End If
                        End Select
                    End If
                    If gintLegend_Notch_D = 1 Then
                        If CIntSafty(flexKikiList.Item(i2, 34)) = tempNotchStr Then
                            If gintLegend_HoodCLR_D = 1 Then
                                If Trim(flexKikiList.Item(i2, 37)) = strFanType Then
                                    kosu = kosu + flexKikiList.Item(i2, 13)
                                    flexKikiList.Item(i2, 13) = 0
                                End If
                            Else
                                kosu = kosu + flexKikiList.Item(i2, 13)
                                flexKikiList.Item(i2, 13) = 0
                            End If
                        End If
                    Else
                        If gintLegend_HoodCLR_D = 1 Then
                            If Trim(flexKikiList.Item(i2, 37)) = strFanType Then
                                kosu = kosu + flexKikiList.Item(i2, 13)
                                flexKikiList.Item(i2, 13) = 0
                            End If
                        Else
                            kosu = kosu + flexKikiList.Item(i2, 13)
                            flexKikiList.Item(i2, 13) = 0
                            ' With both settings off, rows of different notch merge anyway, and
                            ' for kinds 1 and 2 the kept row's column 35 gets （別ﾉｯﾁあり） appended to
                            ' mark the mix.
                            If CIntSafty(flexKikiList.Item(i2, 34)) <> tempNotchStr Then
                                If kikiSymbol = 1 Or kikiSymbol = 2 Then
                                    flexKikiList.Item(CtlIndex, 35) = notchName & "（別ﾉｯﾁあり） "
                                End If
                            End If
                        End If
                    End If
                End If
CONTINUE_MERGE_ROOP:
            Next i2
            ' The summed count is written back to the row being scanned, including a row that an
            ' earlier row already zeroed, which then sums only later rows that were also zeroed.
            flexKikiList.Item(CtlIndex, 13) = kosu
        Next CtlIndex

        '------------個数なしは削除する---------------------------------
        For CtlIndex = flexKikiList.Rows.Count - 1 To 1 Step -1
            If flexKikiList.Item(CtlIndex, 13) = 0 Then
                flexKikiList.Rows.Remove(CtlIndex)
            End If
        Next CtlIndex

        '--------ラベルを作成する-----------------------------------
        'ラベルはダクトは別に集計
        'ダクトは名称を半分、φをくっつけた長さにする。
        msg = ""
        For CtlIndex = 1 To flexKikiList.Rows.Count - 1
            ' Column 12 gets the second line of the caption from GetLabelBoxCaptionForDuctBuzai,
            ' split on CRLF, with RoomId reused as the scratch array. msg keeps column 11 as read
            ' before that call.
            msg = flexKikiList.Item(CtlIndex, 11)
            RtnDspName = GetLabelBoxCaptionForDuctBuzai(flexKikiList.Item(CtlIndex, 11))  'ダクトの場合は名称とF×Wを返す
            splitCount = SplitStringByDelimiter(RtnDspName, RoomId, vbCrLf)
            flexKikiList.Item(CtlIndex, 12) = RoomId(1)

            ' Rows whose text contains グリルなし and T rows of kinds 91 to 94 get the saved column 11
            ' text written back after the caption call.
            If msg.IndexOf("グリルなし") >= 0 Then
                flexKikiList.Item(CtlIndex, 11) = msg
            End If

            If CIntSafty(flexKikiList.Item(CtlIndex, 18)) >= 91 And CIntSafty(flexKikiList.Item(CtlIndex, 18)) <= 94 Then
                flexKikiList.Item(CtlIndex, 11) = msg
            End If
        Next CtlIndex

        'ダクトを終わった段階で文字を変える(11)において
        Dim strDuct() As String = {}
        Dim strDuctID As String = ""

        For CtlIndex = 1 To flexKikiList.Rows.Count - 1
            ' Duct rows are found by their label. Their column 11 code is split on hyphens and the
            ' first part picks the name, so B1-100 gives ダクト(φ100) and B1-999 gives ダクト(その他).
            If flexKikiList.Item(CtlIndex, 24) = "ﾀﾞｸﾄ" Or flexKikiList.Item(CtlIndex, 24) = "排気ﾀﾞｸﾄ" Or flexKikiList.Item(CtlIndex, 24) = "給気ﾀﾞｸﾄ" Or flexKikiList.Item(CtlIndex, 24) = "ﾀﾞｸﾄ(その他)" Then

                strDuctID = flexKikiList.Item(CtlIndex, 11)
                strDuct = strDuctID.Split(CChar("-"))

                Select Case strDuct(0)
                    Case "C0"
                        kakuchouMei = "排気ダクト"
                    Case "C1"
                        kakuchouMei = "給気ダクト"
                    Case "C2"
                        kakuchouMei = "ダクト(その他)"
                    Case "B1"
                        If strDuct(1) = "999" Then
                            kakuchouMei = "ダクト(その他)"
                        Else
                            kakuchouMei = "ダクト(" & "φ" & strDuct(1) & ")"
                        End If
                    Case "A0"
                        kakuchouMei = "ダクト(その他)"
                    Case Else
                        ' Other prefixes take their name from the DuctSyu code table, and the text
                        ' before each of (現地手配品), (FY) and (VB) is kept in turn, removing those
                        ' suffixes.
                        kakuchouMei = SetCodeFiguretoName("DuctSyu", strDuct(0))
                        splitCount = SplitStringByDelimiter(kakuchouMei, RoomId, "(現地手配品)")
                        kakuchouMei = RoomId(0)
                        splitCount = SplitStringByDelimiter(kakuchouMei, RoomId, "(FY)")
                        kakuchouMei = RoomId(0)
                        splitCount = SplitStringByDelimiter(kakuchouMei, RoomId, "(VB)")
                        kakuchouMei = RoomId(0)
                End Select

                flexKikiList.Item(CtlIndex, 11) = kakuchouMei
            End If
        Next CtlIndex

        '--------機器符号をセットする-----------------------------------
        Dim flg As Short
        Dim SymBols As String

        ' Letters are taken by position in this 52-character set; flg becomes 1 when any row
        ' already has a letter from tblZukeiKigou, which selects the second strategy.
        SymBols = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        For i = 1 To flexKikiList.Rows.Count - 1
            If Trim(flexKikiList.Item(i, 8)) <> "" Then
                flg = 1
                Exit For
            End If
        Next i
        Dim keikaikiso As Short
        ' With no presets, each unlettered eligible row takes the next letter in order and passes
        ' it to later rows with the same key and kind under the same length, notch and CLR rules.
        ' Kigou is not compared here. Lettering stops once 52 letters are used.
        If flg = 0 Then
            keikaikiso = 1
            For i = 1 To flexKikiList.Rows.Count - 1
                Select Case flexKikiList.Item(i, 23)
                    Case "D", "V", "J", "E", "F", "A", "G", "H", "B", "C", "K", "T", "X", "Y", "v", "h", "M", "t", "a", "c"

                        If Trim(flexKikiList.Item(i, 8)) <> "" Then
                            GoTo NEXT_SYMBOL_ROOP1
                        End If

                        ' AnsiMidB picks one character at the counter position, so 1 gives A and
                        ' 27 gives a; the counter then advances once per lettered group, not per
                        ' row.
                        msg = AnsiMidB(SymBols, keikaikiso, 1)
                        strSymbol = flexKikiList.Item(i, 25)

                        flexKikiList.Item(i, 8) = msg
                        ZumenType = flexKikiList.Item(i, 18)
                        ductLen = CSngSafty(flexKikiList.Item(i, 36))
                        tempNotchStr = CIntSafty(flexKikiList.Item(i, 34))
                        strFanType = Trim(flexKikiList.Item(i, 37))
                        For i2 = i + 1 To flexKikiList.Rows.Count - 1
                            If flexKikiList.Item(i2, 25) = strSymbol Then
                                If flexKikiList.Item(i2, 18) = ZumenType Then
                                    If flexKikiList.Item(i, 23) = "E" Or flexKikiList.Item(i, 23) = "F" Then
                                        If ZumenType > 340 Then
                                            If CSngSafty(flexKikiList.Item(i2, 36)) <> ductLen Then
                                                GoTo CONTINUE_MERGE_ROOP3
                                            End If
                                        End If
                                    End If
                                    If flexKikiList.Item(i, 23) = "G" Or flexKikiList.Item(i, 23) = "H" Then
                                        Select Case ZumenType
                                            Case 32, 330 To 339, 34, 3401
                                                If CSngSafty(flexKikiList.Item(i2, 36)) <> ductLen Then
                                                    GoTo CONTINUE_MERGE_ROOP3
                                                End If
                                        End Select
                                    End If
                                    If flexKikiList.Item(i, 23) = "A" Or flexKikiList.Item(i, 23) = "a" Then
                                        Select Case ZumenType
                                            Case 42, 430 To 439, 44, 4401
                                                If CSngSafty(flexKikiList.Item(i2, 36)) <> ductLen Then
                                                    GoTo CONTINUE_MERGE_ROOP3
                                                End If
                                        End Select
                                    End If
                                    If gintLegend_Notch_D = 1 Then
                                        If CIntSafty(flexKikiList.Item(i2, 34)) = tempNotchStr Then
                                            If gintLegend_HoodCLR_D = 1 Then
                                                If Trim(flexKikiList.Item(i2, 37)) = strFanType Then
                                                    flexKikiList.Item(i2, 8) = msg
                                                End If
                                            Else
                                                flexKikiList.Item(i2, 8) = msg
                                            End If
                                        End If
                                    Else
                                        If gintLegend_HoodCLR_D = 1 Then
                                            If Trim(flexKikiList.Item(i2, 37)) = strFanType Then
                                                flexKikiList.Item(i2, 8) = msg
                                            End If
                                        Else
                                            flexKikiList.Item(i2, 8) = msg
                                        End If
                                    End If
                                End If
                            End If
CONTINUE_MERGE_ROOP3:
                        Next i2

                        keikaikiso = keikaikiso + 1
                        If keikaikiso > 52 Then
                            Exit For
                        End If

                End Select
NEXT_SYMBOL_ROOP1:
            Next i

        Else
            ' With presets, letters already in use are marked by their 0-based place in SymBols,
            ' and each unlettered row takes the lowest unmarked slot, so with A and C preset the
            ' next rows get B, then D.
            Dim symbolCount(60) As Short
            Dim symbolPos As String
            For i = 1 To flexKikiList.Rows.Count - 1
                If Trim(flexKikiList.Item(i, 8)) <> "" Then
                    msg = Trim(flexKikiList.Item(i, 8))
                    symbolPos = InStr(SymBols, msg)
                    If symbolPos > 0 Then
                        symbolCount(symbolPos - 1) = 1
                    End If
                End If

            Next i
            For i = 1 To flexKikiList.Rows.Count - 1
                Select Case flexKikiList.Item(i, 23)
                    Case "D", "V", "J", "E", "F", "A", "G", "H", "B", "C", "K", "T", "X", "Y", "v", "h", "M", "t", "a", "c"

                        If Trim(flexKikiList.Item(i, 8)) <> "" Then
                            GoTo NEXT_SYMBOL_ROOP2
                        End If

                        keikaikiso = 0
                        Dim intCntKei As Short
                        For intCntKei = 0 To 52
                            If symbolCount(intCntKei) = 0 Then
                                keikaikiso = intCntKei + 1
                                symbolCount(intCntKei) = 1
                                Exit For
                            End If
                        Next intCntKei

                        If keikaikiso > 0 Then

                            msg = AnsiMidB(SymBols, keikaikiso, 1)
                            strSymbol = flexKikiList.Item(i, 25)

                            flexKikiList.Item(i, 8) = msg
                            ZumenType = flexKikiList.Item(i, 18)
                            ductLen = CSngSafty(flexKikiList.Item(i, 36))
                            tempNotchStr = CIntSafty(flexKikiList.Item(i, 34))
                            strFanType = Trim(flexKikiList.Item(i, 37))
                            For i2 = i + 1 To flexKikiList.Rows.Count - 1
                                If flexKikiList.Item(i2, 25) = strSymbol Then
                                    If flexKikiList.Item(i2, 18) = ZumenType Then
                                        If flexKikiList.Item(i, 23) = "E" Or flexKikiList.Item(i, 23) = "F" Then
                                            If ZumenType > 340 Then
                                                If CSngSafty(flexKikiList.Item(i2, 36)) <> ductLen Then
                                                    GoTo CONTINUE_MERGE_ROOP_SMA
                                                End If
                                            End If
                                        End If

                                        If flexKikiList.Item(i, 23) = "G" Or flexKikiList.Item(i, 23) = "H" Then
                                            Select Case ZumenType
                                                Case 32, 330 To 339, 34, 3401
                                                    If CSngSafty(flexKikiList.Item(i2, 36)) <> ductLen Then
                                                        GoTo CONTINUE_MERGE_ROOP_SMA
                                                    End If
                                            End Select
                                        End If

                                        If flexKikiList.Item(i, 23) = "A" Or flexKikiList.Item(i, 23) = "a" Then
                                            Select Case ZumenType
                                                Case 42, 430 To 439, 44, 4401
                                                    If CSngSafty(flexKikiList.Item(i2, 36)) <> ductLen Then
                                                        GoTo CONTINUE_MERGE_ROOP_SMA
                                                    End If
                                            End Select
                                        End If

                                        ' As in the branch above, the hood CLR is
                                        ' compared when the letter is spread here.
                                        If gintLegend_Notch_D = 1 Then
                                            If CIntSafty(flexKikiList.Item(i2, 34)) = tempNotchStr Then
                                                If gintLegend_HoodCLR_D = 1 Then
                                                    If Trim(flexKikiList.Item(i2, 37)) = strFanType Then
                                                        flexKikiList.Item(i2, 8) = msg
                                                    End If
                                                Else
                                                    flexKikiList.Item(i2, 8) = msg
                                                End If
                                            End If
                                        Else
                                            If gintLegend_HoodCLR_D = 1 Then
                                                If Trim(flexKikiList.Item(i2, 37)) = strFanType Then
                                                    flexKikiList.Item(i2, 8) = msg
                                                End If
                                            Else
                                                flexKikiList.Item(i2, 8) = msg
                                            End If
                                        End If
                                    End If
                                End If
CONTINUE_MERGE_ROOP_SMA:
                            Next i2
                        End If
                End Select
NEXT_SYMBOL_ROOP2:
            Next i
        End If

        '------------------------------------------
        '記号順にシンボル級を設定する
        '------------------------------------------
        For CtlIndex = 1 To flexKikiList.Rows.Count - 1
            ' Column 26 records the post-merge row order. Columns 27 to 33 hold grouping keys
            ' computed here, then the sort order read by ReadSortData is applied with
            ' flexKikiList_Sort.
            flexKikiList.Item(CtlIndex, 26) = CtlIndex

            Select Case CIntSafty(flexKikiList.Item(CtlIndex, 18))
                ' Fan kinds 1, 2, 11 and 21 form group 1 in column 27, all others group 2. Column
                ' 28 orders within that split, and kind-2 fans move to 3 or 4 when their flags
                ' pass IsSonota or IsPAC, with PAC tested last.
                Case 1, 2, 11, 21
                    flexKikiList.Item(CtlIndex, 27) = 1
                Case Else
                    flexKikiList.Item(CtlIndex, 27) = 2
            End Select

            'シンボル[2]内順序
            Select Case CIntSafty(flexKikiList.Item(CtlIndex, 18))
                Case 1, 11
                    flexKikiList.Item(CtlIndex, 28) = 1
                Case 2, 21
                    flexKikiList.Item(CtlIndex, 28) = 2
                    RAC_nFlg = GetKikiFlg_N(flexKikiList.Item(CtlIndex, 25))
                    If IsSonota(RAC_nFlg) = 1 Then
                        flexKikiList.Item(CtlIndex, 28) = 3
                    End If
                    If IsPAC(RAC_nFlg) = 1 Then
                        flexKikiList.Item(CtlIndex, 28) = 4
                    End If
                Case Else
                    flexKikiList.Item(CtlIndex, 28) = 5
            End Select

            ' Column 29 is the category ordinal. Exhaust kinds give 1 for grilles and 3 for other
            ' labels such as hoods. Supply kinds give 5 for J units, 2 for grilles and 4
            ' otherwise. Switches give 6, kind-5 rows that are not switches 10, chambers 7, kind 7
            ' gives 8 and kind 9 gives 9.
            Select Case CIntSafty(flexKikiList.Item(CtlIndex, 18))
                Case 1, 2, 11, 21
                    flexKikiList.Item(CtlIndex, 29) = 0
                ' Hoods of kinds 341, 342, 441 and 442 are in no listed case, and neither are T
                ' rows of kinds 91 to 94 or merge tubes above 70, so they fall to category 11.
                Case 3, 330 To 339, 31, 32, 34, 3401
                    If InStr(flexKikiList.Item(CtlIndex, 24), "ｸﾞﾘﾙ") > 0 Then
                        flexKikiList.Item(CtlIndex, 29) = 1
                    Else
                        flexKikiList.Item(CtlIndex, 29) = 3
                    End If
                Case 4, 430 To 439, 41, 42, 44, 4401
                    If flexKikiList.Item(CtlIndex, 23) = "J" Then
                        flexKikiList.Item(CtlIndex, 29) = 5
                    Else
                        If InStr(flexKikiList.Item(CtlIndex, 24), "ｸﾞﾘﾙ") > 0 Then
                            flexKikiList.Item(CtlIndex, 29) = 2
                        Else
                            flexKikiList.Item(CtlIndex, 29) = 4
                        End If
                    End If
                Case 5
                    If flexKikiList.Item(CtlIndex, 23) = "SW" Then
                        flexKikiList.Item(CtlIndex, 29) = 6
                    Else
                        flexKikiList.Item(CtlIndex, 29) = 10
                    End If
                Case 6
                    flexKikiList.Item(CtlIndex, 29) = 7
                Case 7
                    flexKikiList.Item(CtlIndex, 29) = 8
                Case 9
                    flexKikiList.Item(CtlIndex, 29) = 9
                Case Else
                    flexKikiList.Item(CtlIndex, 29) = 11
            End Select

            ' Categories 10 and 11 get a fixed name key of Z characters in column 30; the others
            ' use their column 11 text.
            Select Case CIntSafty(flexKikiList.Item(CtlIndex, 29))
                Case 10, 11
                    flexKikiList.Item(CtlIndex, 30) = "ZZZZZZZZZ"
                Case Else
                    flexKikiList.Item(CtlIndex, 30) = flexKikiList.Item(CtlIndex, 11)
            End Select

            ' Column 31 combines room and category as HontID times 100 plus category, so HontID 12
            ' with category 2 gives 1202; rows with HontID 0 use 50000 plus category.
            If flexKikiList.Item(CtlIndex, 21) = 0 Then
                flexKikiList.Item(CtlIndex, 31) = 50000 + flexKikiList.Item(CtlIndex, 29)
            Else
                flexKikiList.Item(CtlIndex, 31) = flexKikiList.Item(CtlIndex, 21) * 100 + flexKikiList.Item(CtlIndex, 29)
            End If

            Select Case CIntSafty(flexKikiList.Item(CtlIndex, 18))
                Case 1, 2
                    ' For plain fans the in/out code from the part flags fills columns 32 and 33:
                    ' 1 gives 3 and 2, 2 gives 2 and 3, 3 gives 1 and 1. Code 0 reads the first
                    ' RAQ1 and SAQ1 and gives 1/1, 2/3, 3/2 or 8/8 by which of the two are
                    ' positive.
                    Select Case GetInOut(GetKikiFlg_N(flexKikiList.Item(CtlIndex, 25)))
                        Case 0
                            Dim RAQ1 As Single = 0
                            Dim SAQ1 As Single = 0

                            gcmd.CommandText = "select * from tblHinbanD WHERE BuzaiID=" & flexKikiList.Item(CtlIndex, 22) & " ORDER BY ZumenID,BuzaiID"
                            gdbRD = gcmd.ExecuteReader
                            Do Until gdbRD.Read = False

                                RAQ1 = CSngSafty(gdbRD("RAQ1").ToString)
                                SAQ1 = CSngSafty(gdbRD("SAQ1").ToString)
                                Exit Do
                            Loop
                            gdbRD.Close()

                            If RAQ1 > 0 And SAQ1 > 0 Then
                                flexKikiList.Item(CtlIndex, 32) = 1
                                flexKikiList.Item(CtlIndex, 33) = 1
                            ElseIf RAQ1 > 0 Then
                                flexKikiList.Item(CtlIndex, 32) = 2
                                flexKikiList.Item(CtlIndex, 33) = 3
                            ElseIf SAQ1 > 0 Then
                                flexKikiList.Item(CtlIndex, 32) = 3
                                flexKikiList.Item(CtlIndex, 33) = 2
                            Else
                                flexKikiList.Item(CtlIndex, 32) = 8
                                flexKikiList.Item(CtlIndex, 33) = 8
                            End If

                        Case 1
                            flexKikiList.Item(CtlIndex, 32) = 3
                            flexKikiList.Item(CtlIndex, 33) = 2
                        Case 2
                            flexKikiList.Item(CtlIndex, 32) = 2
                            flexKikiList.Item(CtlIndex, 33) = 3
                        Case 3
                            flexKikiList.Item(CtlIndex, 32) = 1
                            flexKikiList.Item(CtlIndex, 33) = 1
                    End Select
                ' Fans set to supply take 3 and 2 like in/out code 1. Every other kind takes 9 and
                ' 9, so those rows share these keys.
                Case 11, 21
                    flexKikiList.Item(CtlIndex, 32) = 3
                    flexKikiList.Item(CtlIndex, 33) = 2
                Case Else
                    flexKikiList.Item(CtlIndex, 32) = 9
                    flexKikiList.Item(CtlIndex, 33) = 9
            End Select
        Next CtlIndex
        '------------------------------------------------------
        'ソート処理
        '-------------------------------------------------------
        Dim strSort As String = ""

        '機器リストのソード順を取得する
        Call ReadSortData(strSort)

        '取得した順のソード処理
        Call flexKikiList_Sort(strSort)
    End Sub

End Class
