' Builds the legend list for one drawing, L_W.ZumenID, in the flexKikiList grid. A chain of
' tblBuzaiD queries adds rows for parts grouped by their Kigou code. Switches are then added per
' unit HontID from tblBuzaiK, and KikiList_Duct receives those HontIDs. Later passes add notch
' names, hood colour and symbol rank, merge matching rows into a count in column 13, delete rows
' whose count fell to 0, fill duct names, prices and pictures, reuse stored or assign new symbol
' letters in column 8, then build sort keys in columns 26 to 33 and sort. Every pass shares the
' gcmd/gdbRD command and reader, so each reader is closed before the next ExecuteReader, while
' gcmdMst/gdbRDMst and local OleDbCommand objects on gcnDatabase are read inside an open gdbRD
' loop; the passes must run in this order because each reads columns the earlier ones wrote.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid

Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and returns nothing. It reads the drawing id from L_W.ZumenID and the
    ''' gintLegend_* flags, and writes its result into flexKikiList. As a side effect it clears and
    ''' refills frmMain.cboNotch and frmMain.lstNotch10 while it resolves notch names, so those
    ''' controls do not keep their earlier contents after a call.
    ''' </summary>
    Private Sub KikiList_Set()
        Dim i As Short
        Dim j As Short
        Dim iDCount As Short
        Dim iRecCount As Short
        Dim intRec As Short
        Dim intKiki As Integer
        Dim iGrillDst As Short
        Dim intNotchType As Short
        Dim intNotch As Short
        Dim iSamePict As Short
        Dim intTubeType As Short
        Dim sKigou As String
        Dim sNotchName As String
        Dim dLen As Single
        Dim sHoodClr As String
        Dim sHinban As String
        Dim sHontaiHin As String
        Dim sFDHinban As String
        Dim scode_2() As String
        Dim sd_name As String
        Dim sLabel As String
        Dim di As Short
        Dim iTanka As Integer
        Dim aA As String
        Dim iFPict As Short
        Dim iMark As Short
        Dim iFound As Short
        Dim iAlpha As Short
        Dim sAlpha As String
        Dim sLetter As String
        ' Declared with upper bound -1, so it starts as an empty array; SplitStringByDelimiter is
        ' then handed it to fill before element 0 or 1 is read.
        Dim sFigCaption(-1) As String
        iRecCount = 0
        ' Holds the HontID of each D/V/v row, in indices 0 to iDCount-1. The array has 501 slots
        ' (0 to 500). The switch pass and KikiList_Duct both read this array later.
        Dim AncBufID(500) As Integer
        iDCount = 0
        intKiki = 0
        iGrillDst = 0
        Dim stCDtoCDName As String = ""
        intNotchType = 0
        intNotch = 0
        ' Drops every data row and keeps only the fixed header row, so data rows always start at
        ' index 1 and each later loop runs from 1 to Rows.Count - 1.
        flexKikiList.Rows.Count = 1
        For i = 0 To 500
            AncBufID(i) = 0
        Next i

        ' Pass 1 for D, V and v parts. Rows with Dp1 = 2 are excluded by the query. The ORDER BY
        ' on HontID, Syu and Kigou sets the order of rows added to the grid, and that order later
        ' becomes the tie order for merging and letter assignment.
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Dp1<>2 ORDER BY ZumenID,HontID,Syu,Kigou"
        gdbRD = gcmd.ExecuteReader

        ' Each pass below repeats one pattern: add one grid row, set column 11 to the hinban,
        ' column 13 to a count of 1, columns 21 to 23 to HontID, BuzaiID and Kigou, column 24 to a
        ' display category, column 18 to a type code (intRec) and the column 7 check box from a
        ' gintLegend_* flag.
        Do While gdbRD.Read
            Select Case gdbRD("Kigou").ToString
                Case "D", "V", "v"
                    ' When IsPAC_Set reports 1 for the hinban's flag value, the row is skipped
                    ' entirely. Its HontID is then not stored in AncBufID either, so no switches
                    ' are listed for it.
                    If IsPAC_Set(GetKikiFlg_N(gdbRD("Hinban").ToString)) = 1 Then
                    Else
                        '本体に付く部材
                        flexKikiList.Rows.Count = flexKikiList.Rows.Count + 1
                        ' iRecCount is the index of the row just added; both it and Rows.Count - 1
                        ' are used below to address the same row.
                        iRecCount = flexKikiList.Rows.Count - 1
                        flexKikiList.Item(iRecCount, 11) = gdbRD("Hinban").ToString
                        flexKikiList.Item(iRecCount, 13) = 1
                        flexKikiList.Item(iRecCount, 21) = gdbRD("HontID").ToString
                        flexKikiList.Item(iRecCount, 22) = gdbRD("BuzaiID").ToString
                        flexKikiList.Item(iRecCount, 23) = gdbRD("Kigou").ToString
                        ' A D part gets type code 1. A V or v part gets type code 2 and a category
                        ' chosen by the first of IsSonota, IsAir, IsAirRAC or IsPAC that returns
                        ' 1; when none of them does, the category is 局所機器.
                        If gdbRD("Kigou").ToString = "D" Then
                            intRec = 1
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "常時機器"
                        ElseIf gdbRD("Kigou").ToString = "V" Or gdbRD("Kigou").ToString = "v" Then
                            intRec = 2
                            intKiki = GetKikiFlg_N(gdbRD("Hinban").ToString)
                            If IsSonota(intKiki) = 1 Then
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "循環機器"
                            ElseIf IsAir(intKiki) = 1 Then
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "空調機器"
                            ElseIf IsAirRAC(intKiki) = 1 Then
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "空調機器"
                            ElseIf IsPAC(intKiki) = 1 Then     '2010/11/23ADD
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "空調機器"
                            Else
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "局所機器"
                            End If
                        End If
                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = intRec
                        If gintLegend_fan = 1 Then
                            flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
                        Else
                            flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
                        End If

                        ' Each added D/V/v row appends its HontID here, so the switch pass runs
                        ' once per such row. The reader value is a string, and it is converted to
                        ' Integer implicitly because Option Strict is Off.
                        AncBufID(iDCount) = gdbRD("HontID").ToString
                        iDCount = iDCount + 1

                        ' When getSizenYhood returns a non-empty string for this unit, that string
                        ' replaces the hinban shown in column 11.
                        If IsSizen_YHood(GetKikiFlg_N(gdbRD("Hinban").ToString)) = 1 Then
                            Dim strSizen_Yhood As String
                            strSizen_Yhood = ""
                            strSizen_Yhood = getSizenYhood(CIntSafty(gdbRD("HontID").ToString))
                            If strSizen_Yhood <> "" Then
                                flexKikiList.Item(iRecCount, 11) = strSizen_Yhood
                            End If
                        End If

                        'ダクトファンの場合、給気設定を調査
                        Dim iDBRotation As Short
                        iDBRotation = 0
                        ' A result of 1 from getDuctFanRotation switches the type code to 11 for D
                        ' or 21 for V/v and appends (給気設定) to the category. With that code the row
                        ' no longer groups with ordinary type-1/2 rows of the same hinban.
                        iDBRotation = getDuctFanRotation(gdbRD("Hinban").ToString, CIntSafty(gdbRD("BuzaiID").ToString))

                        If iDBRotation = 1 Then
                            If gdbRD("Kigou").ToString = "D" Then
                                intRec = 11
                            Else
                                intRec = 21
                            End If
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = intRec
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) & "(給気設定)"
                        End If
                    End If
            End Select

        Loop

        ' The shared reader must be closed here because the same gcmd is immediately given a new
        ' query.
        gdbRD.Close()

        ' Pass 2 repeats the Dp1<>2 query and keeps only Kigou J, which becomes type code 4 with
        ' the filter-unit legend flag.
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Dp1<>2 ORDER BY ZumenID,HontID,Syu,Kigou"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read

            '本体に付く部材
            Select Case gdbRD("Kigou").ToString
                Case "J"
                    flexKikiList.Rows.Count = flexKikiList.Rows.Count + 1
                    iRecCount = flexKikiList.Rows.Count - 1
                    flexKikiList.Item(iRecCount, 11) = gdbRD("Hinban").ToString
                    flexKikiList.Item(iRecCount, 13) = 1
                    flexKikiList.Item(iRecCount, 21) = gdbRD("HontID").ToString
                    flexKikiList.Item(iRecCount, 22) = gdbRD("BuzaiID").ToString
                    flexKikiList.Item(iRecCount, 23) = gdbRD("Kigou").ToString
                    intRec = 4
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "ﾌｨﾙﾀｰﾕﾆｯﾄ"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = intRec
                    If gintLegend_filterunit = 1 Then
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
                    Else
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
                    End If

            End Select


        Loop

        gdbRD.Close()


        ' Pass 3 for grilles, Y/X/h parts and kitchen hoods. Unlike passes 1 and 2 it has no Dp1
        ' filter, because the Dp1 value selects the type code below.
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " ORDER BY ZumenID,HontID,Syu,Kigou"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read
            '要素に付く部材
            Select Case gdbRD("Kigou").ToString
                Case "A", "G", "H", "X", "Y", "h", "a"
                    'Wｸﾞﾘﾙ以外の場合、「グリルなし」は表示しない
                    sHinban = gdbRD("Hinban").ToString()
                    ' A hinban containing グリルなし is listed only when Dp1 is 3. With any other Dp1
                    ' the row is skipped before a grid row is created.
                    If sHinban.IndexOf("グリルなし") >= 0 And CIntSafty(gdbRD("Dp1").ToString) <> 3 Then
                        Continue Do
                    End If

                    flexKikiList.Rows.Count = flexKikiList.Rows.Count + 1
                    iRecCount = flexKikiList.Rows.Count - 1

                    flexKikiList.Item(iRecCount, 11) = gdbRD("Hinban").ToString
                    flexKikiList.Item(iRecCount, 13) = 1
                    flexKikiList.Item(iRecCount, 21) = gdbRD("HontID").ToString
                    flexKikiList.Item(iRecCount, 22) = gdbRD("BuzaiID").ToString
                    flexKikiList.Item(iRecCount, 23) = gdbRD("Kigou").ToString

                    Dim ii_dp1 As Short
                    ' ii_dp1 picks the connection end for the lookup below: when Dp1 is 2 the part
                    ' is matched as BuzaiID_2 in tblConnD, and in every other case it is matched
                    ' as BuzaiID_1.
                    ii_dp1 = CIntSafty(gdbRD("Dp1").ToString)
                    Dim dSizen_Dlen As Single
                    dSizen_Dlen = 0
                    Dim cmd As New OleDb.OleDbCommand
                    cmd.Connection = gcnDatabase
                    ' A new OleDbCommand on gcnDatabase is used here because the shared gdbRD
                    ' reader is still open on gcmd.
                    If ii_dp1 = 2 Then
                        cmd.CommandText = "select * from tblConnD WHERE BuzaiID_2 = " & gdbRD("BuzaiID") & " ORDER BY BuzaiID_2"
                    Else
                        cmd.CommandText = "select * from tblConnD WHERE BuzaiID_1 = " & gdbRD("BuzaiID") & " ORDER BY BuzaiID_1"

                    End If
                    Dim lrs As OleDb.OleDbDataReader
                    lrs = cmd.ExecuteReader
                    ' Only the first tblConnD row's Dlen is used. With no matching row,
                    ' dSizen_Dlen stays 0 and the labels read ":0m".
                    Do While lrs.Read
                        dSizen_Dlen = CSngSafty(lrs("Dlen").ToString)
                        Exit Do
                    Loop
                    lrs.Close()


                    ' For G/H the type code depends on Dp1. Dp1 3 gives 330 plus the destination
                    ' code, so destination 2 gives 332. Dp1 4 gives 34 for destination 0 and 3401
                    ' for destination 1. Dp1 1 gives 31, Dp1 2 gives 32, and any other value gives
                    ' 3. The length-bearing cases also write Dlen to column 36 and "Dlen m" to
                    ' column 35.
                    If gdbRD("Kigou").ToString = "G" Or gdbRD("Kigou").ToString = "H" Then
                        If CIntSafty(gdbRD("Dp1").ToString) = 3 Then
                            iGrillDst = getGrilleDestination(CIntSafty(gdbRD("BuzaiID").ToString))
                            ' The destination code is also turned into a name through
                            ' SetCodeFiguretoName("Grille_Destination"), and ":Dlen m" is added to
                            ' that name for the column 24 caption.
                            intRec = 330 + iGrillDst   'Wｸﾞﾘﾙ
                            stCDtoCDName = SetCodeFiguretoName("Grille_Destination", CStr(iGrillDst))
                            stCDtoCDName = stCDtoCDName & ":" & dSizen_Dlen & "m"
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ｸﾞﾘﾙ" & "(" & stCDtoCDName & ")"
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = dSizen_Dlen
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = dSizen_Dlen & "m"
                        ElseIf CIntSafty(gdbRD("Dp1").ToString) = 4 Then
                            intRec = 34  '2015/2/5Gr⇒T
                            ' Destination codes other than 0 or 1 keep type code 34 here.
                            iGrillDst = getGrilleDestination_4(CIntSafty(gdbRD("BuzaiID").ToString))
                            Select Case iGrillDst       '2015/2/5Grトーフグリル対応
                                Case 0
                                    intRec = 34  '2015/2/5Gr⇒T
                                Case 1
                                    intRec = 3400 + iGrillDst
                            End Select

                            Select Case iGrillDst       '2015/2/5Grトーフグリル対応
                                Case 0
                                    stCDtoCDName = "立下り" '2015/2/5Gr⇒T
                                Case 1
                                    stCDtoCDName = "立上り" '2015/2/5Gr⇒T
                            End Select
                            stCDtoCDName = stCDtoCDName & ":" & dSizen_Dlen & "m"
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ｸﾞﾘﾙ" & "(" & stCDtoCDName & ")"
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = dSizen_Dlen
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = dSizen_Dlen & "m"
                        ElseIf CIntSafty(gdbRD("Dp1").ToString) = 1 Then     '2015/2/5Gr⇒T
                            intRec = 31
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ｸﾞﾘﾙ(分離元)"
                        ElseIf CIntSafty(gdbRD("Dp1").ToString) = 2 Then         '2015/2/5Gr⇒T
                            intRec = 32
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ｸﾞﾘﾙ"
                            stCDtoCDName = "立上り"

                            stCDtoCDName = stCDtoCDName & ":" & dSizen_Dlen & "m"
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ｸﾞﾘﾙ" & "(" & stCDtoCDName & ")"
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = dSizen_Dlen
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = dSizen_Dlen & "m"

                        Else
                            intRec = 3
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ｸﾞﾘﾙ"
                        End If
                    ElseIf gdbRD("Kigou").ToString = "A" Or gdbRD("Kigou").ToString = "a" Then
                        ' Supply grilles (A/a) mirror the exhaust rules with the 400 series: Dp1 3
                        ' gives 430 plus the destination code, Dp1 4 gives 44 or 4401, Dp1 1 gives
                        ' 41, Dp1 2 gives 42, and any other value gives 4.
                        If CIntSafty(gdbRD("Dp1").ToString) = 3 Then
                            iGrillDst = getGrilleDestination(CIntSafty(gdbRD("BuzaiID").ToString))
                            intRec = 430 + iGrillDst   '給気Wｸﾞﾘﾙ
                            stCDtoCDName = SetCodeFiguretoName("Grille_Destination", CStr(iGrillDst))
                            stCDtoCDName = stCDtoCDName & ":" & dSizen_Dlen & "m"
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ｸﾞﾘﾙ" & "(" & stCDtoCDName & ")"
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = dSizen_Dlen
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = dSizen_Dlen & "m"
                        ElseIf CIntSafty(gdbRD("Dp1").ToString) = 4 Then     '2015/2/5Gr⇒T
                            intRec = 44    'Tｸﾞﾘﾙ給気
                            iGrillDst = getGrilleDestination_4(CIntSafty(gdbRD("BuzaiID").ToString))
                            Select Case iGrillDst       '2015/2/5Grトーフグリル対応
                                Case 0
                                    intRec = 44
                                Case 1
                                    intRec = 4400 + iGrillDst
                            End Select
                            Select Case iGrillDst       '2015/2/5Grトーフグリル対応
                                Case 0
                                    stCDtoCDName = "立下り"
                                Case 1
                                    stCDtoCDName = "立上り"
                            End Select
                            stCDtoCDName = stCDtoCDName & ":" & dSizen_Dlen & "m"
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ｸﾞﾘﾙ" & "(" & stCDtoCDName & ")"
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = dSizen_Dlen
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = dSizen_Dlen & "m"
                        ElseIf CIntSafty(gdbRD("Dp1").ToString) = 1 Then     '2015/2/5Gr⇒T
                            intRec = 41
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ｸﾞﾘﾙ(分離元)"
                        ElseIf CIntSafty(gdbRD("Dp1").ToString) = 2 Then         '2015/2/5Gr⇒T
                            intRec = 42
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ｸﾞﾘﾙ"
                            stCDtoCDName = "立上り"

                            stCDtoCDName = stCDtoCDName & ":" & dSizen_Dlen & "m"
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ｸﾞﾘﾙ" & "(" & stCDtoCDName & ")"
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = dSizen_Dlen
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = dSizen_Dlen & "m"
                        Else
                            intRec = 4
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ｸﾞﾘﾙ"
                        End If
                    ElseIf gdbRD("Kigou").ToString = "Y" Then
                        ' Y, X and h reuse the plain codes 3 and 4 used for grilles. They are told
                        ' apart by Kigou, by the symbol type written to column 19 and, for X and
                        ' Y, by the fixed VHS/HS grouping key set later.
                        intRec = 3
                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "HSｸﾞﾘﾙ"        'HSのｸﾞﾘﾙ
                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolAirInVHS       '2015/2/5Gr⇒T
                    ElseIf gdbRD("Kigou").ToString = "X" Then        'VHSのｸﾞﾘﾙ - 2015/2/5Gr⇒T
                        intRec = 4
                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "VHSｸﾞﾘﾙ"        'VHSのｸﾞﾘﾙ
                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolAirOutVHS      '2015/2/5Gr⇒T
                    ElseIf gdbRD("Kigou").ToString = "h" Then  '2012/04/23ADD 
                        intRec = 3
                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "厨房ﾌｰﾄﾞ"
                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolAirInKitchen        '2016/02/02
                    End If
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = intRec
                    If gintLegend_grille = 1 Then
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
                    Else
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
                    End If
            End Select
        Loop

        gdbRD.Close()

        ' Pass 4 for hoods, Kigou E and F, again excluding Dp1 = 2.
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Dp1<>2 ORDER BY ZumenID,HontID,Syu,Kigou"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read
            Select Case gdbRD("Kigou").ToString '19970921工事【フードの判定方法変更】
                Case "E", "F"
                    Dim sizen_yp As Short   'ＵＰ型のフード判断
                    sizen_yp = 0
                    ' A non-zero result from IsHoodNon skips the part. When getSizenYhood_Hon
                    ' returns 1 the part is only printed to the debug output and gets no grid row.
                    sizen_yp = getSizenYhood_Hon(CIntSafty(gdbRD("HontID").ToString))
                    Dim iHoodNon As Short   'フードなしのフード判断
                    iHoodNon = 0
                    iHoodNon = IsHoodNon(GetKikiFlg_N(gdbRD("Hinban").ToString))
                    If iHoodNon = 1 Then
                        Continue Do
                    End If
                    If sizen_yp = 1 Then  'ＵＰ型の場合、表示なし
                        Debug.Print(gdbRD("Hinban").ToString)
                    Else
                        flexKikiList.Rows.Count = flexKikiList.Rows.Count + 1
                        iRecCount = flexKikiList.Rows.Count - 1
                        flexKikiList.Item(iRecCount, 11) = gdbRD("Hinban").ToString
                        flexKikiList.Item(iRecCount, 13) = 1
                        flexKikiList.Item(iRecCount, 21) = gdbRD("HontID").ToString
                        flexKikiList.Item(iRecCount, 22) = gdbRD("BuzaiID").ToString
                        flexKikiList.Item(iRecCount, 23) = gdbRD("Kigou").ToString
                        Dim iHoodDp1 As Short
                        iHoodDp1 = CIntSafty(gdbRD("Dp1").ToString)
                        Dim dSizen_Ryou As Single
                        dSizen_Ryou = 0
                        Dim cmd As New OleDb.OleDbCommand
                        cmd.Connection = gcnDatabase

                        ' The hood length is always looked up through BuzaiID_1, whatever the
                        ' hood's Dp1. As with grilles, only the first row counts and a missing row
                        ' leaves 0.
                        cmd.CommandText = "select * from tblConnD WHERE BuzaiID_1 = " & gdbRD("BuzaiID") & " ORDER BY BuzaiID_1"


                        Dim lrs As OleDb.OleDbDataReader
                        lrs = cmd.ExecuteReader
                        Do While lrs.Read
                            dSizen_Ryou = CSngSafty(lrs("Dlen").ToString)
                            Exit Do
                        Loop
                        lrs.Close()

                        ' Syu EA gives an exhaust hood with code 3, and Syu OA gives a supply hood
                        ' with code 4. When Dp1 is 41 or 42 the code becomes 300 + Dp1 or 400 +
                        ' Dp1, for example 341 or 442, and the caption gets the destination name
                        ' and length. In every other case column 36 is set to 0.
                        If gdbRD("Syu").ToString = "EA" Then '排気フード
                            intRec = 3
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ﾌｰﾄﾞ"
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolHoodEx       '2015/2/5Gr⇒T
                            ' Codes above 340 are the ones whose length must match before rows
                            ' merge or share a letter later.
                            If iHoodDp1 = 41 Or iHoodDp1 = 42 Then
                                iGrillDst = getHoodDestination(CIntSafty(gdbRD("BuzaiID").ToString))
                                intRec = 300 + iHoodDp1  'フード
                                stCDtoCDName = SetCodeFiguretoName("Hood_Destination", CStr(iGrillDst))
                                stCDtoCDName = stCDtoCDName & ":" & dSizen_Ryou & "m"

                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "排気ﾌｰﾄﾞ" & "(" & stCDtoCDName & ")"
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = dSizen_Ryou
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = dSizen_Ryou & "m"
                            Else
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = 0
                            End If
                        ElseIf gdbRD("Syu").ToString = "OA" Then '給気フード
                            ' For an OA hood, IsQhi_Hood decides between the 給排ﾌｰﾄﾞ caption with
                            ' symbol zktSymbolFan8 and the plain supply hood symbol
                            ' zktSymbolHoodSp; the type code stays 4 either way.
                            intRec = 4
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ﾌｰﾄﾞ"
                            intKiki = GetKikiFlg_N(gdbRD("Hinban").ToString)
                            If IsQhi_Hood(intKiki) = 1 Then
                                '給排ﾌｰﾄﾞ
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給排ﾌｰﾄﾞ"
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolFan8     '2015/7/28  2015/8修正
                            Else
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolHoodSp       '2015/7/28  2015/8修正
                            End If
                            If iHoodDp1 = 41 Or iHoodDp1 = 42 Then
                                iGrillDst = getHoodDestination(CIntSafty(gdbRD("BuzaiID").ToString))
                                intRec = 400 + iHoodDp1  'フード
                                stCDtoCDName = SetCodeFiguretoName("Hood_Destination", CStr(iGrillDst))
                                stCDtoCDName = stCDtoCDName & ":" & dSizen_Ryou & "m"

                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "給気ﾌｰﾄﾞ" & "(" & stCDtoCDName & ")"
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = dSizen_Ryou
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 35) = dSizen_Ryou & "m"
                            Else
                                flexKikiList.Item(flexKikiList.Rows.Count - 1, 36) = 0
                            End If
                        End If

                        flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = intRec
                        If gintLegend_hood = 1 Then
                            flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
                        Else
                            flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
                        End If
                    End If
            End Select
        Loop

        gdbRD.Close()

        ' Passes 5 to 10 each query one Kigou (C, B, T, t, K, M) and add fixed type codes 6, 7, 9,
        ' 7, 8 and 10. All of them use the branch legend flag for the column 7 check box.
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Kigou='C' ORDER BY ZumenID,HontID,Syu,Kigou"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read
            Select Case gdbRD("Kigou").ToString
                Case "C", "c"
                    '要素に付く部材
                    flexKikiList.Rows.Count = flexKikiList.Rows.Count + 1
                    iRecCount = flexKikiList.Rows.Count - 1
                    flexKikiList.Item(iRecCount, 11) = gdbRD("Hinban").ToString
                    flexKikiList.Item(iRecCount, 13) = 1
                    flexKikiList.Item(iRecCount, 21) = gdbRD("HontID").ToString
                    flexKikiList.Item(iRecCount, 22) = gdbRD("BuzaiID").ToString
                    flexKikiList.Item(iRecCount, 23) = gdbRD("Kigou").ToString
                    intRec = 6
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "ﾁｬﾝﾊﾞｰ"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolChanber        '2015/2/5Gr⇒T
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = intRec
                    If gintLegend_branch = 1 Then
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
                    Else
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
                    End If

            End Select
        Loop

        gdbRD.Close()


        ' The B pass gives type code 7 and the Y-pipe symbol.
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Kigou='B' ORDER BY ZumenID,HontID,Syu,Kigou"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read

            '要素に付く部材
            Select Case gdbRD("Kigou").ToString
                Case "B"
                    flexKikiList.Rows.Count = flexKikiList.Rows.Count + 1
                    iRecCount = flexKikiList.Rows.Count - 1
                    flexKikiList.Item(iRecCount, 11) = gdbRD("Hinban").ToString
                    flexKikiList.Item(iRecCount, 13) = 1
                    flexKikiList.Item(iRecCount, 21) = gdbRD("HontID").ToString
                    flexKikiList.Item(iRecCount, 22) = gdbRD("BuzaiID").ToString
                    flexKikiList.Item(iRecCount, 23) = gdbRD("Kigou").ToString
                    intRec = 7
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "Ｙ管"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolYKan      '2015/2/5Gr⇒T
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = intRec
                    If gintLegend_branch = 1 Then
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
                    Else
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
                    End If
            End Select
        Loop

        gdbRD.Close()


        ' T rows start with code 9. The code is then refined from the tbl_branchY_V master entry
        ' whose connect value is 2.
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Kigou='T' ORDER BY ZumenID,HontID,Syu,Kigou"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read

            '要素に付く部材
            Select Case gdbRD("Kigou").ToString
                Case "T"
                    flexKikiList.Rows.Count = flexKikiList.Rows.Count + 1
                    iRecCount = flexKikiList.Rows.Count - 1
                    flexKikiList.Item(iRecCount, 11) = gdbRD("Hinban").ToString
                    flexKikiList.Item(iRecCount, 13) = 1
                    flexKikiList.Item(iRecCount, 21) = gdbRD("HontID").ToString
                    flexKikiList.Item(iRecCount, 22) = gdbRD("BuzaiID").ToString
                    flexKikiList.Item(iRecCount, 23) = gdbRD("Kigou").ToString
                    intRec = 9
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "T管Y管"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolTYKan        '2015/2/5Gr⇒T
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = intRec
                    If gintLegend_branch = 1 Then
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
                    Else
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
                    End If
                    'T管Y管
                    Dim IConnect As Short
                    Dim iDame As Short
                    ' IConnect is fixed at 2 and is written into the SQL text, while the hinban is
                    ' bound as a parameter. Parameters are cleared before the query and again
                    ' right after it, so the shared gcmdMst does not carry the value into its next
                    ' use.
                    IConnect = 2
                    iDame = 0
                    gcmdMst.CommandText = "select * from tbl_branchY_V " & "WHERE PN_branchY=? AND connect=" & IConnect & " Order by " & _
                    "PN_branchY"
                    gcmdMst.Parameters.Clear()
                    gcmdMst.Parameters.AddWithValue("@PN_branchY", Trim(gdbRD("Hinban").ToString))
                    gdbRDMst = gcmdMst.ExecuteReader
                    gcmdMst.Parameters.Clear()

                    ' Only the first matching Code is used. With no match, iDame stays 0.
                    Do While gdbRDMst.Read
                        iDame = CIntSafty(gdbRDMst("Code").ToString)
                        Exit Do
                    Loop

                    gdbRDMst.Close()
                    ' With Option Strict Off, Integer + String converts the string to a number, so
                    ' this is a numeric sum: code 9 with iDame 3 gives 93. Codes 90 to 94 are the
                    ' range the later sort and price steps test for.
                    flexKikiList.Item(iRecCount, 18) = intRec * 10 + CStr(iDame)
                    ' Column 11 is replaced by a fixed label for codes 1 to 4. For any other code
                    ' the hinban stays.
                    Select Case iDame
                        Case 1
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 11) = "T管"
                        Case 2
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 11) = "T管(片落あり)"
                        Case 3
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 11) = "Y管"
                        Case 4
                            flexKikiList.Item(flexKikiList.Rows.Count - 1, 11) = "Y管(片落あり)"
                    End Select

            End Select

        Loop
        gdbRD.Close()
        '2015/7/17 ADD "t" 給排対応
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Kigou='t' ORDER BY ZumenID,HontID,Syu,Kigou"
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read
            '要素に付く部材
            Select Case gdbRD("Kigou").ToString
                ' Kigou t gets the 合流管 caption, code 7 and the same Y-pipe symbol as B. Its master
                ' Code is added the same way, so the final code falls in 70 to 74.
                Case "t"
                    flexKikiList.Rows.Count = flexKikiList.Rows.Count + 1
                    iRecCount = flexKikiList.Rows.Count - 1
                    flexKikiList.Item(iRecCount, 11) = gdbRD("Hinban").ToString
                    flexKikiList.Item(iRecCount, 13) = 1
                    flexKikiList.Item(iRecCount, 21) = gdbRD("HontID").ToString
                    flexKikiList.Item(iRecCount, 22) = gdbRD("BuzaiID").ToString
                    flexKikiList.Item(iRecCount, 23) = gdbRD("Kigou").ToString
                    intRec = 7
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "合流管"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolYKan
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = intRec
                    If gintLegend_branch = 1 Then
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
                    Else
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
                    End If
                    'T管Y管
                    Dim IConnect As Short
                    Dim iDame As Short
                    IConnect = 2
                    iDame = 0
                    gcmdMst.CommandText = "select * from tbl_branchY_V " & "WHERE PN_branchY=? AND connect=" & IConnect & " Order by " & _
                    "PN_branchY"
                    gcmdMst.Parameters.Clear()
                    gcmdMst.Parameters.AddWithValue("@PN_branchY", Trim(gdbRD("Hinban").ToString))
                    gdbRDMst = gcmdMst.ExecuteReader
                    gcmdMst.Parameters.Clear()

                    Do While gdbRDMst.Read
                        iDame = CIntSafty(gdbRDMst("Code").ToString)
                        Exit Do
                    Loop

                    gdbRDMst.Close()
                    flexKikiList.Item(iRecCount, 18) = intRec * 10 + CStr(iDame)

            End Select

        Loop

        gdbRD.Close()


        ' The K pass gives code 8. Before the row is filled, its hinban may be replaced through
        ' MstHinS14.
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Kigou='K' ORDER BY ZumenID,HontID,Syu,Kigou"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read
            Select Case gdbRD("Kigou").ToString
                Case "K"
                    flexKikiList.Rows.Count = flexKikiList.Rows.Count + 1
                    iRecCount = flexKikiList.Rows.Count - 1

                    'K片落としは品番検索変える
                    Dim strHinban As String
                    strHinban = gdbRD("Hinban").ToString
                    ' When MstHinS14 has a row whose Old_Hinban equals the trimmed hinban, the
                    ' first row's New_Hinban is shown instead. With no rows, the tblBuzaiD hinban
                    ' is kept.
                    gcmdMst.CommandText = "select * from MstHinS14 " & "WHERE Old_Hinban=? ORDER BY Old_Hinban"
                    gcmdMst.Parameters.Clear()
                    gcmdMst.Parameters.AddWithValue("@Old_Hinban", Trim(gdbRD("Hinban").ToString))
                    gdbRDMst = gcmdMst.ExecuteReader
                    gcmdMst.Parameters.Clear()
                    If gdbRDMst.HasRows = False Then
                    Else
                        Do While gdbRDMst.Read
                            strHinban = Trim(CStr(gdbRDMst("New_Hinban")))
                            Exit Do
                        Loop
                    End If
                    gdbRDMst.Close()

                    flexKikiList.Item(iRecCount, 11) = strHinban
                    flexKikiList.Item(iRecCount, 13) = 1
                    flexKikiList.Item(iRecCount, 21) = gdbRD("HontID").ToString
                    flexKikiList.Item(iRecCount, 22) = gdbRD("BuzaiID").ToString
                    flexKikiList.Item(iRecCount, 23) = gdbRD("Kigou").ToString
                    intRec = 8
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "片落管"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolKKan        '2015/2/5Gr⇒T
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = intRec
                    If gintLegend_branch = 1 Then
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
                    Else
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
                    End If

            End Select

        Loop

        gdbRD.Close()

        ' The M pass gives code 10 and the zktSymbolSBox symbol.
        gcmd.CommandText = "select * from tblBuzaiD WHERE ZumenID=" & L_W.ZumenID & " AND Kigou='M' ORDER BY ZumenID,HontID,Syu,Kigou"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read

            '要素に付く部材
            Select Case gdbRD("Kigou").ToString
                Case "M"
                    flexKikiList.Rows.Count = flexKikiList.Rows.Count + 1
                    iRecCount = flexKikiList.Rows.Count - 1
                    flexKikiList.Item(iRecCount, 11) = gdbRD("Hinban").ToString
                    flexKikiList.Item(iRecCount, 13) = 1
                    flexKikiList.Item(iRecCount, 21) = gdbRD("HontID").ToString
                    flexKikiList.Item(iRecCount, 22) = gdbRD("BuzaiID").ToString
                    flexKikiList.Item(iRecCount, 23) = gdbRD("Kigou").ToString
                    intRec = 10
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "消音Box"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 19) = Zukei.ZukeiType.zktSymbolSBox       '2015/2/5Gr⇒T
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = intRec

                    If gintLegend_branch = 1 Then
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
                    Else
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
                    End If

            End Select

        Loop

        gdbRD.Close()

        ' The switch pass runs once for each stored HontID and reads the tblBuzaiK rows with Syu >
        ' 1 for that unit. A row is listed only when IsSW returns 1 or more. Its count comes from
        ' Daisu instead of 1, its BuzaiID is 0, its Kigou is the pseudo-code SW, and its type code
        ' is 5.
        For i = 0 To iDCount - 1
            gcmd.CommandText = "select * from tblBuzaiK WHERE RoomID=" & AncBufID(i) & " AND Syu>1 ORDER BY RoomID,Syu"
            gdbRD = gcmd.ExecuteReader

            Do While gdbRD.Read
                intKiki = GetKikiFlg_N(gdbRD("HinbanB").ToString)
                '要素に付く部材
                If (IsSW(intKiki) >= 1) Then
                    flexKikiList.Rows.Count = flexKikiList.Rows.Count + 1
                    iRecCount = flexKikiList.Rows.Count - 1
                    flexKikiList.Item(iRecCount, 11) = gdbRD("HinbanB").ToString
                    flexKikiList.Item(iRecCount, 13) = gdbRD("Daisu").ToString
                    flexKikiList.Item(iRecCount, 21) = AncBufID(i)
                    flexKikiList.Item(iRecCount, 22) = 0
                    flexKikiList.Item(iRecCount, 23) = "SW"
                    intRec = 5
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 24) = "ｽｲｯﾁ"
                    flexKikiList.Item(flexKikiList.Rows.Count - 1, 18) = intRec
                    If gintLegend_switch = 1 Then
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Checked)
                    Else
                        flexKikiList.SetCellCheck(flexKikiList.Rows.Count - 1, 7, CheckEnum.Unchecked)
                    End If
                End If
            Loop

            gdbRD.Close()

        Next i

        ' KikiList_Duct receives the count and the HontID array built in pass 1. Rows it adds
        ' become part of the merge, letter and sort passes below.
        KikiList_Duct(iDCount, AncBufID)

        ' An E or F row with no tblPointD row for its BuzaiID has its count set to 0, but only
        ' when the column named by mcintListIdx_HontID also holds 0. The row is then removed by
        ' the deletion loop further down.
        For i = 1 To flexKikiList.Rows.Count - 1

            If flexKikiList.Item(i, 23) = "E" Or flexKikiList.Item(i, 23) = "F" Then

                gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & flexKikiList.Item(i, 22) & " ORDER BY BuzaiID"
                gdbRD = gcmd.ExecuteReader

                If gdbRD.HasRows = False Then
                    If CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_HontID)) = 0 Then
                        flexKikiList.Item(i, 13) = 0
                    End If
                End If

                gdbRD.Close()

            End If

        Next

        ' This loop enriches every row: D/V/v rows get details from tblHinbanD, J and R rows get
        ' fixed symbols, and every row gets its grouping key in column 25.
        For i = 1 To flexKikiList.Rows.Count - 1

            If flexKikiList.Item(i, 23) = "D" Or flexKikiList.Item(i, 23) = "V" Or flexKikiList.Item(i, 23) = "v" Then

                ' Each tblHinbanD row for the BuzaiID writes TypeFlg to column 17. When there are
                ' several rows, the values from the last row stay.
                gcmd.CommandText = "select * from tblHinbanD WHERE BuzaiID=" & flexKikiList.Item(i, 22) & " ORDER BY ZumenID,BuzaiID"

                gdbRD = gcmd.ExecuteReader

                Do While gdbRD.Read
                    flexKikiList.Item(i, 17) = gdbRD("TypeFlg").ToString

                    'オプションは品番に付ける
                    If Trim(gdbRD("opt").ToString) <> "" Then
                        ' A non-blank opt value is appended to the hinban in column 11, so units
                        ' that differ only in options end up with different grouping keys.
                        flexKikiList.Item(i, 11) = flexKikiList.Item(i, 11) & gdbRD("opt").ToString
                    End If

                    ' The raw SelectNotch goes to column 34 before any adjustment. A value of 0 is
                    ' then treated as 1, because the combo lookup below reads index intNotch - 1.
                    intNotch = CIntSafty(gdbRD("SelectNotch").ToString)
                    intNotchType = CIntSafty(gdbRD("NotchType").ToString)

                    flexKikiList.Item(i, 34) = intNotch   'intNotchTypeでなく、intNotch
                    If intNotch = 0 Then
                        intNotch = 1
                    End If
                    ' Notch names are resolved only when NotchType is above 0. Otherwise column 35
                    ' stays as written by the earlier passes.
                    If intNotchType > 0 Then
                        frmMain.cboNotch.Items.Clear()    '2010/10/27ADD

                        SetNotch(intNotchType, frmMain.cboNotch)   '2010/10/26

                        Dim iKikiFlg_N_Work As Integer
                        iKikiFlg_N_Work = GetKikiFlg_N(gdbRD("Hinban").ToString)
                        ' For models where IsGyoumu10 returns 1, the combo and list are loaded
                        ' from the Gyoumu10 or Gyoumu12 code tables; only V with IsGyoumu12 uses
                        ' Gyoumu12K, and v uses Gyoumu12. The notch index is then found by
                        ' matching a cool/heat code in lstNotch10.
                        If IsGyoumu10(iKikiFlg_N_Work) = 1 Then
                            If IsGyoumu12(iKikiFlg_N_Work) = 1 Then     '12段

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
                            '空調機対応
                            Dim iCoolNotch As Short
                            Dim iHeatNotch As Short
                            Dim sCoolHeatNotch As String
                            Dim iAirLNotch As Short
                            iHeatNotch = 0
                            iCoolNotch = 0
                            sCoolHeatNotch = ""
                            iAirLNotch = 0

                            iCoolNotch = CIntSafty(gdbRD("SASelectNotch").ToString)
                            iHeatNotch = CIntSafty(gdbRD("RASelectNotch").ToString)

                            ' The two notch numbers are joined as two digits each, so cool 3 and
                            ' heat 5 give "0305". If that entry is at index 4 in lstNotch10,
                            ' intNotch becomes 5. Without a match, intNotch keeps its SelectNotch
                            ' value.
                            sCoolHeatNotch = Format(iCoolNotch, "00") & Format(iHeatNotch, "00")


                            For iAirLNotch = 0 To frmMain.lstNotch10.Items.Count - 1
                                If (frmMain.lstNotch10.Items.Item(iAirLNotch) = sCoolHeatNotch) Then
                                    intNotch = iAirLNotch + 1
                                    Exit For
                                End If
                            Next iAirLNotch  '2012/11追加
                        End If

                        ' An empty combo entry is shown as 強弱なし. Any other entry's text goes into
                        ' column 35, where the merge and stored-symbol passes compare it.
                        If frmMain.cboNotch.Items.Item(intNotch - 1) = "" Then flexKikiList.Item(i, 35) = "強弱なし" Else flexKikiList.Item(i, 35) = frmMain.cboNotch.Items.Item(intNotch - 1)
                    End If
                Loop

                gdbRD.Close()

                Dim iPict As Short
                Dim iChange As Short
                Dim strHontHin As String
                Dim iTubeType As Short
                Dim strHoodClr As String
                ' The hood colour written to column 37 comes from getHoodCLR and is filled only
                ' when IsKityou_Kabe_New returns 1 for the hinban. It is later compared when
                ' gintLegend_HoodCLR_D is 1.
                iPict = CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_HontID))
                iChange = CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_BuzaiID))
                strHontHin = CStr(flexKikiList.Item(i, 11))
                iTubeType = CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_KikiType))
                strHoodClr = ""
                If IsKityou_Kabe_New(GetKikiFlg_N(strHontHin)) = 1 Then
                    strHoodClr = getHoodCLR(strHontHin, iPict, iChange, iTubeType)
                    flexKikiList.Item(i, 37) = strHoodClr
                End If

                '図形のランク付を行う
                iFPict = CShort(flexKikiList.Item(i, 17))
                ' The symbol rank for column 19 is chosen from TypeFlg, for example 1 or 24 gives
                ' 9 and 4, 11, 14 or 41 gives 6. For the group 9, 35, 12, 90, 350 and 120 the rank
                ' starts at 5 and is overridden by checks on the main hinban's flag value in the
                ' order shown, so the last check that returns 1 wins: a value that passes both
                ' IsSizen_Ten and IsKityou_Ten ends at 27.
                Select Case iFPict
                    Case 1, 24
                        iMark = 9
                    Case 23
                        iMark = 22
                    Case 4, 11, 14, 41
                        iMark = 6
                    Case 9, 35, 12, 90, 350, 120
                        iMark = 5
                        Dim sPN As String
                        Dim sMainPN As String
                        sHinban = CStr(flexKikiList.Item(i, 11))
                        sPN = ""
                        If sHinban <> "" Then
                            sMainPN = sHinban
                            sMainPN = GetMainPN(sHinban)
                            intKiki = GetKikiFlg_N(sMainPN)
                        End If
                        If IsSizen_Ten(intKiki) = 1 Then iMark = 47
                        If IsSizen_Kamati(intKiki) = 1 Then iMark = 921
                        If IsKityou_Kabe(intKiki) = 1 Then iMark = 8
                        If IsKityou_Ten(intKiki) = 1 Then iMark = 27
                    Case 34
                        iMark = 51
                    Case 92, 920
                        iMark = 5
                    Case Else
                        iMark = 27
                End Select

                flexKikiList.Item(i, 19) = iMark

            ElseIf flexKikiList.Item(i, 23) = "J" Then
                flexKikiList.Item(i, 19) = Zukei.ZukeiType.zktSymbolJUnit

            ElseIf flexKikiList.Item(i, 23) = "R" Then
                flexKikiList.Item(i, 19) = Zukei.ZukeiType.zktBezier
            End If


            ' Column 25 is the grouping key used by merging, stored-symbol lookup and letter
            ' assignment. It is the hinban, except that every X row is keyed VHS and every Y row
            ' HS, so all such grilles group whatever their hinban.
            flexKikiList.Item(i, 25) = flexKikiList.Item(i, 11)
            If flexKikiList.Item(i, 23) = "X" Then flexKikiList.Item(i, 25) = "VHS"
            If flexKikiList.Item(i, 23) = "Y" Then flexKikiList.Item(i, 25) = "HS"

        Next

        '--同じ品番をまとめる
        sKigou = ""
        ' The merge pass sums counts into the first row of each group and sets the merged rows'
        ' counts to 0. Example: three matching rows with count 1 leave the first at 3 and the
        ' other two at 0, and those two are removed afterwards.
        iSamePict = 0
        intTubeType = 0
        sNotchName = ""
        dLen = 0
        sHoodClr = ""
        For i = 1 To flexKikiList.Rows.Count - 1

            sHinban = CStr(flexKikiList.Item(i, 25))
            sKigou = CStr(flexKikiList.Item(i, 23))   '記号
            iSamePict = CShort(flexKikiList.Item(i, 13))
            intTubeType = CShort(flexKikiList.Item(i, 18))
            dLen = CSngSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_LenP))    'レングス
            intNotch = CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_SelectNotch))    '強弱
            sNotchName = Trim(CStr(flexKikiList.Item(i, 35)))    '強弱名
            sHoodClr = Trim(CStr(flexKikiList.Item(i, 37)))

            ' Only rows after i are compared, so each group collects into its earliest row. A row
            ' that was already zeroed still runs the loop, but it only adds counts of rows that
            ' were not merged into an earlier one.
            For j = i + 1 To flexKikiList.Rows.Count - 1

                ' Rows merge only when the key, the Kigou and the type code all match. GoTo NotLen
                ' then skips the count transfer for this j when a length rule fails.
                If flexKikiList.Item(j, 25) = sHinban And flexKikiList.Item(j, 23) = sKigou And flexKikiList.Item(j, 18) = intTubeType Then
                    ' Hoods with codes above 340, and grilles with the length-bearing codes listed
                    ' below, must also have the same length (read from the mcintListIdx_LenP
                    ' column). A 2.5 m and a 3 m riser therefore stay separate rows.
                    If sKigou = "E" Or sKigou = "F" Then     '端部（フード側）
                        If intTubeType > 340 Then
                            If CSngSafty(flexKikiList.Item(j, ListTextMatrixIndex.mcintListIdx_LenP)) <> dLen Then   'レングス再読
                                GoTo NotLen
                            End If
                        End If
                    End If
                    If sKigou = "A" Or sKigou = "a" Or sKigou = "G" Or sKigou = "H" Then    'Wｸﾞﾘﾙ
                        Select Case intTubeType
                            Case 32, 33, 330 To 339, 34, 42, 43, 430 To 439, 44, 3401, 4401
                                If CSngSafty(flexKikiList.Item(j, ListTextMatrixIndex.mcintListIdx_LenP)) <> dLen Then   'レングス再読
                                    GoTo NotLen
                                End If
                        End Select
                    End If
                    ' With gintLegend_Notch_D = 1 the notch must also match. With
                    ' gintLegend_HoodCLR_D = 1 the hood colour must match too; otherwise those
                    ' checks are left out.
                    If gintLegend_Notch_D = 1 Then      '強弱あり
                        If CIntSafty(flexKikiList.Item(j, ListTextMatrixIndex.mcintListIdx_SelectNotch)) = intNotch Then
                            If gintLegend_HoodCLR_D = 1 Then
                                If Trim(CStr(flexKikiList.Item(j, 37))) = sHoodClr Then   'フード色同じ
                                    iSamePict = iSamePict + flexKikiList.Item(j, 13)
                                    flexKikiList.Item(j, 13) = 0
                                End If
                            Else
                                iSamePict = iSamePict + flexKikiList.Item(j, 13)
                                flexKikiList.Item(j, 13) = 0
                            End If
                        End If
                    Else
                        If gintLegend_HoodCLR_D = 1 Then
                            If Trim(CStr(flexKikiList.Item(j, 37))) = sHoodClr Then   'フード色同じ
                                iSamePict = iSamePict + flexKikiList.Item(j, 13)
                                flexKikiList.Item(j, 13) = 0
                            End If
                        Else
                            ' When notches are not part of the legend, rows merge across different
                            ' notches. A type-1 or type-2 row then gets （別ﾉｯﾁあり） added to its
                            ' notch name in column 35 to show this.
                            iSamePict = iSamePict + flexKikiList.Item(j, 13)
                            flexKikiList.Item(j, 13) = 0
                            If CIntSafty(flexKikiList.Item(j, ListTextMatrixIndex.mcintListIdx_SelectNotch)) <> intNotch Then
                                If intTubeType = 1 Or intTubeType = 2 Then
                                    flexKikiList.Item(i, 35) = sNotchName & "（別ﾉｯﾁあり） "
                                End If
                            End If
                        End If
                    End If
NotLen:
                End If
            Next

            ' The summed count goes into the group's first row. This step relies on rows being in
            ' the order the passes above added them.
            flexKikiList.Item(i, 13) = iSamePict
        Next
        'フレックスから消す
        For i = flexKikiList.Rows.Count - 1 To 1 Step -1
            ' The loop runs from the last row to the first, so removing a row does not shift the
            ' index of rows still to be checked.
            If flexKikiList.Item(i, 13) = 0 Then
                flexKikiList.Rows.Remove(i)
            End If

        Next

        ' This pass rewrites the display of the remaining rows. Rows whose category is one of the
        ' four duct captions get a duct name and a picture. Every other row gets a tube label, a
        ' price and a picture.
        ReDim scode_2(-1)
        sHontaiHin = ""
        sFDHinban = ""
        For i = 1 To flexKikiList.Rows.Count - 1
            If flexKikiList.Item(i, 24) = "ﾀﾞｸﾄ" Or flexKikiList.Item(i, 24) = "排気ﾀﾞｸﾄ" Or flexKikiList.Item(i, 24) = "給気ﾀﾞｸﾄ" Or flexKikiList.Item(i, 24) = "ﾀﾞｸﾄ(その他)" Then

                sHontaiHin = CStr(flexKikiList.Item(i, 11))
                ' The duct hinban is split on '-'. The prefix selects the name, and element 1 is
                ' read for B1 and for the tblDuctHin lookup, so the hinban is expected to contain
                ' a '-'.
                scode_2 = sHontaiHin.Split("-"c)

                Select Case scode_2(0)
                    Case "C0"
                        sd_name = "排気ダクト"
                    Case "C1"
                        sd_name = "給気ダクト"
                    Case "C2"
                        sd_name = "ダクト(その他)"
                    Case "B1"
                        ' For B1, element 1 is shown as the diameter, so B1-150 becomes ダクト(φ150),
                        ' except that 999 maps to ダクト(その他).
                        If scode_2(1) = "999" Then
                            sd_name = "ダクト(その他)"
                        Else
                            sd_name = "ダクト(φ" & scode_2(1) & ")"
                        End If
                    Case "A0"
                        sd_name = "ダクト(その他)"
                    Case Else
                        ' Other prefixes take their name from the DuctSyu code table. The name is
                        ' then split on three suffixes in turn, keeping element 0 each time.
                        sd_name = SetCodeFiguretoName("DuctSyu", scode_2(0))

                        di = SplitStringByDelimiter(sd_name, sFigCaption, "(現地手配品)")    '2007/4/19変更
                        sd_name = sFigCaption(0)

                        di = SplitStringByDelimiter(sd_name, sFigCaption, "(FY)")    '2007/4/19変更
                        sd_name = sFigCaption(0)

                        di = SplitStringByDelimiter(sd_name, sFigCaption, "(VB)")    '2007/4/19変更
                        sd_name = sFigCaption(0)
                End Select

                flexKikiList.Item(i, 11) = sd_name
                sHinban = ""
                ' The rows come back ordered by Dlen descending and the loop keeps overwriting
                ' sHinban, so the hinban of the last row read, the one with the smallest Dlen, is
                ' used for the picture. With no rows, no picture is set.
                gcmdMst.CommandText = "select * from tblDuctHin " & " WHERE Syu=? AND Code=" & CIntSafty(scode_2(1)) & " ORDER BY Dlen DESC"
                gcmdMst.Parameters.Clear()
                gcmdMst.Parameters.AddWithValue("@Syu", scode_2(0))
                gdbRDMst = gcmdMst.ExecuteReader
                gcmdMst.Parameters.Clear()

                Do While gdbRDMst.Read
                    sHinban = gdbRDMst("Hinban").ToString
                Loop

                gdbRDMst.Close()

                If sHinban <> "" Then
                    aA = SetPicFile(sHinban)
                    flexKikiList.SetData(i, 15, aA)
                End If

            Else
                ' sFDHinban keeps the column 11 value as it stood at this point.
                sFDHinban = CStr(flexKikiList.Item(i, 11))

                sLabel = GetLabelBoxCaptionForDuctBuzai(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_Hinban))

                ' The label caption is split on CrLf, and element 1 becomes the column 12 text,
                ' such as φ150.
                di = SplitStringByDelimiter(sLabel, sFigCaption, vbCrLf)    'おいたtubeタイプ ex φ150

                sd_name = sFigCaption(1)    'おいたtubeタイプ ex φ150

                flexKikiList.Item(i, 12) = sd_name

                sHinban = CStr(flexKikiList.Item(i, 11))

                ' The price is shown only when GetTanka returns a non-zero value. It is formatted
                ' with thousands separators, so 12345 shows as 12,345.
                iTanka = GetTanka(sHinban)

                aA = SetPicFile(sFDHinban)
                If iTanka <> 0 Then flexKikiList.SetData(i, 14, Format(iTanka, "###,##0"))
                flexKikiList.SetData(i, 15, aA)

                If sFDHinban.IndexOf("グリルなし") >= 0 Then    '2014/02/18 add
                    flexKikiList.Item(i, 11) = sFDHinban   '2014/02/18 add
                End If   '2014/02/18 add

                If CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_KikiType)) >= 91 And CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_KikiType)) <= 94 Then
                    flexKikiList.Item(i, 11) = sFDHinban
                End If

            End If
        Next

        '登録済みの記号を読込む
        For i = 1 To flexKikiList.Rows.Count - 1
            Dim iZumenType As Short
            Dim iNoData As Short
            ' This pass restores symbol letters already stored in tblZukeiKigou for this drawing.
            ' It looks at ZumenType 2 first, and falls back to ZumenType 1 only when ZumenType 2
            ' has no row for the key and type code.
            iZumenType = 2
            iNoData = 0
            intNotch = CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_SelectNotch))
            sHoodClr = Trim(CStr(flexKikiList.Item(i, 37)))
            ' Only the listed Kigou codes are looked up. SW rows, and any other code, keep column
            ' 8 unchanged and are not sent to the fallback query.
            Select Case flexKikiList.Item(i, 23)
                Case "D", "V", "J", "E", "F", "A", "G", "H", "B", "C", "K", "T", "X", "Y", "v", "h", "M", "t", "a", "c"
                    ' The drawing id and type code are put straight into the SQL text, while the
                    ' grouping key from column 25 is bound as the Hinban parameter.
                    gcmd.CommandText = "SELECT * from tblZukeiKigou " & " WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & iZumenType & " AND KikiType=" & flexKikiList.Item(i, 18) & " AND Hinban=?"
                    gcmd.Parameters.Clear()
                    gcmd.Parameters.AddWithValue("@Hinban", CStr(flexKikiList.Item(i, 25)))
                    gdbRD = gcmd.ExecuteReader
                    gcmd.Parameters.Clear()
                    ' iNoData triggers the ZumenType 1 query below. It is set only when the
                    ' ZumenType 2 query returned no rows at all, not when rows came back but none
                    ' of them matched.
                    If gdbRD.HasRows = False Then
                        iNoData = 1
                    Else
                        Do While gdbRD.Read
                            ' Each stored row is checked in turn; the first one that matches sets
                            ' the letter and stops the loop, and a row that does not match clears
                            ' column 8. Hoods with codes above 340, and every grille, are matched
                            ' by comparing the stored NotchType text with column 35, which for
                            ' them holds the length text such as 2.5m.
                            If (flexKikiList.Item(i, 23) = "E" Or flexKikiList.Item(i, 23) = "F") And CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_KikiType)) > 340 Then
                                If Trim(gdbRD("NotchType").ToString) = Trim(CStr(flexKikiList.Item(i, 35))) Then
                                    flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString)
                                    Exit Do
                                Else
                                    flexKikiList.Item(i, 8) = ""
                                End If
                            ElseIf flexKikiList.Item(i, 23) = "A" Or flexKikiList.Item(i, 23) = "a" Or flexKikiList.Item(i, 23) = "G" Or flexKikiList.Item(i, 23) = "H" Then
                                If Trim(gdbRD("NotchType").ToString) = Trim(CStr(flexKikiList.Item(i, 35))) Then
                                    flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString)
                                    Exit Do
                                Else
                                    flexKikiList.Item(i, 8) = ""
                                End If
                            ElseIf gintLegend_Notch_D = 1 Then
                                ' Other rows are matched on SelectNotch when notches are in the
                                ' legend, and on HoodCLR when hood colour is in the legend. When
                                ' both flags are 0, the first stored row is taken.
                                If Trim(gdbRD("SelectNotch").ToString) = intNotch Then
                                    If gintLegend_HoodCLR_D = 1 Then
                                        If Trim(gdbRD("HoodCLR").ToString) = sHoodClr Then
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
                                ' Here a stored row with a different hood colour clears column 8
                                ' and the loop goes on to the next row, so the last non-matching
                                ' row leaves the letter blank.
                                If gintLegend_HoodCLR_D = 1 Then
                                    If Trim(gdbRD("HoodCLR").ToString) = sHoodClr Then
                                        flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString)
                                        Exit Do
                                    End If
                                    flexKikiList.Item(i, 8) = ""
                                Else
                                    flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString)
                                    Exit Do
                                End If
                            End If
                        Loop
                    End If
                    gdbRD.Close()
            End Select

            ' The fallback applies the same matching rules to the ZumenType 1 records.
            If iNoData = 1 Then
                gcmd.CommandText = "SELECT * from tblZukeiKigou " & " WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & 1 & " AND KikiType=" & flexKikiList.Item(i, 18) & " AND Hinban=?"
                gcmd.Parameters.Clear()
                gcmd.Parameters.AddWithValue("@Hinban", CStr(flexKikiList.Item(i, 25)))
                gdbRD = gcmd.ExecuteReader
                gcmd.Parameters.Clear()
                If gdbRD.HasRows = False Then
                Else
                    Do While gdbRD.Read
                        If (flexKikiList.Item(i, 23) = "E" Or flexKikiList.Item(i, 23) = "F") And CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_KikiType)) > 340 Then
                            If Trim(gdbRD("NotchType").ToString) = Trim(CStr(flexKikiList.Item(i, 35))) Then
                                flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString)
                                Exit Do
                            Else
                                flexKikiList.Item(i, 8) = ""
                            End If
                        ElseIf flexKikiList.Item(i, 23) = "A" Or flexKikiList.Item(i, 23) = "a" Or flexKikiList.Item(i, 23) = "G" Or flexKikiList.Item(i, 23) = "H" Then
                            If Trim(gdbRD("NotchType").ToString) = Trim(CStr(flexKikiList.Item(i, 35))) Then
                                flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString)
                                Exit Do
                            Else
                                flexKikiList.Item(i, 8) = ""
                            End If
                        ElseIf gintLegend_Notch_D = 1 Then
                            If Trim(gdbRD("SelectNotch").ToString) = intNotch Then
                                If gintLegend_HoodCLR_D = 1 Then
                                    If Trim(gdbRD("HoodCLR").ToString) = sHoodClr Then flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString) : Exit Do
                                Else
                                    flexKikiList.Item(i, 8) = Trim(gdbRD("Kigou").ToString)
                                    Exit Do
                                End If
                            Else
                                flexKikiList.Item(i, 8) = ""
                            End If
                        Else
                            If gintLegend_HoodCLR_D = 1 Then
                                If Trim(gdbRD("HoodCLR").ToString) = sHoodClr Then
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
                    Loop
                End If
                gdbRD.Close()
            End If
        Next

        '記号の割り当て
        sAlpha = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz"
        ' iFound becomes 1 as soon as any row already has a letter. That decides whether letters
        ' are handed out from the start of sAlpha or only from letters not yet used.
        For i = 1 To flexKikiList.Rows.Count - 1
            If Trim(CStr(flexKikiList.Item(i, 8))) <> "" Then
                iFound = 1
                Exit For
            End If
        Next
        ' With no stored letters, letters are handed out in row order from position 1 of sAlpha.
        ' Assignment stops after 52, so rows beyond that stay blank.
        If iFound = 0 Then
            iAlpha = 1
            For i = 1 To flexKikiList.Rows.Count - 1
                Select Case flexKikiList.Item(i, 23)
                    Case "D", "V", "J", "E", "F", "A", "G", "H", "B", "C", "K", "T", "X", "Y", "v", "h", "M", "t", "a", "c"
                        If Trim(CStr(flexKikiList.Item(i, 8))) = "" Then
                            ' sLetter is taken from sAlpha at position iAlpha. The same letter is
                            ' then given to each later row with the same key and type code that
                            ' passes the same length rules and, when notches are in the legend,
                            ' the same notch. Those rows are then not blank, so the outer loop
                            ' skips them.
                            sLetter = AnsiMidB(sAlpha, iAlpha, 1)
                            sHinban = CStr(flexKikiList.Item(i, 25))
                            flexKikiList.Item(i, 8) = sLetter
                            intRec = CShort(flexKikiList.Item(i, 18))
                            dLen = CSngSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_LenP))
                            intNotch = CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_SelectNotch))
                            ' GoTo NotLen2 leaves row j without this letter, so it gets a new
                            ' letter of its own when the outer loop reaches it.
                            For j = i + 1 To flexKikiList.Rows.Count - 1
                                If flexKikiList.Item(j, 25) = sHinban Then
                                    If flexKikiList.Item(j, 18) = intRec Then
                                        ' These length rules mirror the merge pass: hoods above
                                        ' 340 and the listed grille codes must have the same
                                        ' length. Hood colour is not checked here, unlike in the
                                        ' merge.
                                        If flexKikiList.Item(i, 23) = "E" Or flexKikiList.Item(i, 23) = "F" Then
                                            If intRec > 340 Then
                                                If CSngSafty(flexKikiList.Item(j, ListTextMatrixIndex.mcintListIdx_LenP)) <> dLen Then GoTo NotLen2
                                            End If
                                        End If
                                        If flexKikiList.Item(i, 23) = "G" Or flexKikiList.Item(i, 23) = "H" Then
                                            Select Case intRec
                                                Case 32, 330 To 339, 34, 3401
                                                    If CSngSafty(flexKikiList.Item(j, ListTextMatrixIndex.mcintListIdx_LenP)) <> dLen Then GoTo NotLen2
                                            End Select
                                        End If
                                        If flexKikiList.Item(i, 23) = "A" Or flexKikiList.Item(i, 23) = "a" Then
                                            Select Case intRec
                                                Case 42, 430 To 439, 44, 4401
                                                    If CSngSafty(flexKikiList.Item(j, ListTextMatrixIndex.mcintListIdx_LenP)) <> dLen Then GoTo NotLen2
                                            End Select
                                        End If
                                        If gintLegend_Notch_D = 1 Then
                                            If CIntSafty(flexKikiList.Item(j, ListTextMatrixIndex.mcintListIdx_SelectNotch)) = intNotch Then flexKikiList.Item(j, 8) = sLetter
                                        Else
                                            flexKikiList.Item(j, 8) = sLetter
                                        End If
NotLen2:
                                    End If
                                End If
                            Next
                            ' The letter position moves on only after a row received a new letter.
                            ' Rows that got a letter from an earlier row do not use one up.
                            iAlpha = iAlpha + 1
                            If iAlpha > 52 Then
                                Exit For
                            End If
                        End If
                End Select
            Next
        Else
            ' iUseAlpha marks which sAlpha positions are taken. Index n stands for position n + 1,
            ' so a stored letter C marks index 2.
            Dim iUseAlpha(60) As Short
            Dim sMark As String
            Dim sPos As String
            Dim iAlphaIdx As Short
            For i = 1 To flexKikiList.Rows.Count - 1
                If Trim(CStr(flexKikiList.Item(i, 8))) <> "" Then
                    sMark = Trim(CStr(flexKikiList.Item(i, 8)))
                    ' InStr returns the 1-based position, or 0 for a mark that is not in sAlpha;
                    ' such marks reserve nothing.
                    sPos = InStr(sAlpha, sMark)
                    If sPos > 0 Then iUseAlpha(sPos - 1) = 1
                End If
            Next
            ' Blank rows get the lowest free position. When no position is free, iAlpha stays 0
            ' and the row keeps a blank letter. A new letter is then given to matching later rows
            ' under the same rules as the sequential branch.
            For i = 1 To flexKikiList.Rows.Count - 1
                Select Case flexKikiList.Item(i, 23)
                    Case "D", "V", "J", "E", "F", "A", "G", "H", "B", "C", "K", "T", "X", "Y", "v", "h", "M", "t", "a", "c"
                        If Trim(CStr(flexKikiList.Item(i, 8))) = "" Then
                            iAlpha = 0
                            For iAlphaIdx = 0 To 52
                                If iUseAlpha(iAlphaIdx) = 0 Then
                                    iAlpha = iAlphaIdx + 1
                                    iUseAlpha(iAlphaIdx) = 1
                                    Exit For
                                End If
                            Next
                            If iAlpha > 0 Then
                                sLetter = AnsiMidB(sAlpha, iAlpha, 1)
                                sHinban = CStr(flexKikiList.Item(i, 25))
                                flexKikiList.Item(i, 8) = sLetter
                                intRec = CShort(flexKikiList.Item(i, 18))
                                dLen = CSngSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_LenP))
                                intNotch = CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_SelectNotch))
                                For j = i + 1 To flexKikiList.Rows.Count - 1
                                    If flexKikiList.Item(j, 25) = sHinban Then
                                        If flexKikiList.Item(j, 18) = intRec Then
                                            If flexKikiList.Item(i, 23) = "E" Or flexKikiList.Item(i, 23) = "F" Then
                                                If intRec > 340 Then
                                                    If CSngSafty(flexKikiList.Item(j, ListTextMatrixIndex.mcintListIdx_LenP)) <> dLen Then GoTo NotLen3
                                                End If
                                            End If
                                            If flexKikiList.Item(i, 23) = "G" Or flexKikiList.Item(i, 23) = "H" Then
                                                Select Case intRec
                                                    Case 32, 330 To 339, 34, 3401
                                                        If CSngSafty(flexKikiList.Item(j, ListTextMatrixIndex.mcintListIdx_LenP)) <> dLen Then GoTo NotLen3
                                                End Select
                                            End If
                                            If flexKikiList.Item(i, 23) = "A" Or flexKikiList.Item(i, 23) = "a" Then
                                                Select Case intRec
                                                    Case 42, 430 To 439, 44, 4401
                                                        If CSngSafty(flexKikiList.Item(j, ListTextMatrixIndex.mcintListIdx_LenP)) <> dLen Then GoTo NotLen3
                                                End Select
                                            End If
                                            If gintLegend_Notch_D = 1 Then
                                                If CIntSafty(flexKikiList.Item(j, ListTextMatrixIndex.mcintListIdx_SelectNotch)) = intNotch Then flexKikiList.Item(j, 8) = sLetter
                                            Else
                                                flexKikiList.Item(j, 8) = sLetter
                                            End If
NotLen3:
                                        End If
                                    End If
                                Next
                            End If
                        End If
                End Select
            Next
        End If

        'ソートキーの設定
        For i = 1 To flexKikiList.Rows.Count - 1

            ' Column 26 stores the row's position before sorting.
            flexKikiList.Item(i, 26) = i
            ' Column 27 puts the unit type codes 1, 2, 11 and 21 in group 1 and every other code
            ' in group 2.
            Select Case CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_KikiType))
                Case 1, 2, 11, 21
                    flexKikiList.Item(i, 27) = 1
                Case Else
                    flexKikiList.Item(i, 27) = 2
            End Select

            ' Column 28 ranks type-1 rows first. Type-2 rows are ranked 2, 3 or 4 depending on
            ' IsSonota and IsPAC for the hinban, with IsPAC checked last so it wins. Every other
            ' code is ranked 5.
            Select Case CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_KikiType))
                Case 1, 11
                    flexKikiList.Item(i, 28) = 1
                Case 2, 21
                    flexKikiList.Item(i, 28) = 2
                    intKiki = GetKikiFlg_N(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_HinbanPN))
                    If IsSonota(intKiki) = 1 Then flexKikiList.Item(i, 28) = 3
                    If IsPAC(intKiki) = 1 Then flexKikiList.Item(i, 28) = 4
                Case Else
                    flexKikiList.Item(i, 28) = 5
            End Select

            ' Column 29 gives the display category from the type code and caption. For example,
            ' exhaust codes whose caption contains ｸﾞﾘﾙ get 1 and exhaust hoods get 3, supply
            ' grilles 2 and supply hoods 4, J units 5, SW rows 6, chambers 7, codes 7 and 70 to 74
            ' get 8, codes 9 and 90 to 94 get 9, and any other code gets 11.
            Select Case CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_KikiType))
                Case 1, 2, 11, 21
                    flexKikiList.Item(i, 29) = 0
                Case 3, 330 To 339, 34, 31, 3401, 32, 341, 342
                    If InStr(CStr(flexKikiList.Item(i, 24)), "ｸﾞﾘﾙ") > 0 Then
                        flexKikiList.Item(i, 29) = 1
                    Else
                        flexKikiList.Item(i, 29) = 3
                    End If
                Case 4, 430 To 439, 44, 41, 4401, 42, 441, 442
                    If flexKikiList.Item(i, 23) = "J" Then
                        flexKikiList.Item(i, 29) = 5
                    ElseIf InStr(CStr(flexKikiList.Item(i, 24)), "ｸﾞﾘﾙ") > 0 Then
                        flexKikiList.Item(i, 29) = 2
                    Else
                        flexKikiList.Item(i, 29) = 4
                    End If
                Case 5
                    If flexKikiList.Item(i, 23) = "SW" Then
                        flexKikiList.Item(i, 29) = 6
                    Else
                        flexKikiList.Item(i, 29) = 10
                    End If
                Case 6
                    flexKikiList.Item(i, 29) = 7
                Case 7, 70 To 74
                    flexKikiList.Item(i, 29) = 8
                Case 9, 90 To 94
                    flexKikiList.Item(i, 29) = 9
                Case Else
                    flexKikiList.Item(i, 29) = 11
            End Select

            ' Rows whose value in the mcintListIdx_SLevel_3 column is 10 or 11 get a string of Z's
            ' as their name key; every other row uses its column 11 name.
            Select Case CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_SLevel_3))
                Case 10, 11
                    flexKikiList.Item(i, 30) = "ZZZZZZZZZ"
                Case Else
                    flexKikiList.Item(i, 30) = flexKikiList.Item(i, 11)
            End Select

            ' Column 31 groups rows by unit and then category: HontID 3 with category 2 gives 302.
            ' Rows with HontID 0 get 50000 + category instead, which puts them after any unit with
            ' HontID below 500.
            If flexKikiList.Item(i, 21) = 0 Then      '0は後ろに付加
                flexKikiList.Item(i, 31) = 50000 + flexKikiList.Item(i, 29)
            Else
                flexKikiList.Item(i, 31) = flexKikiList.Item(i, 21) * 100 + flexKikiList.Item(i, 29)
            End If

            ' Columns 32 and 33 give a supply/exhaust order. Codes 11 and 21 get 3 and 2. Codes 1
            ' and 2 take their values from GetInOut, and when GetInOut returns 0 the values come
            ' from the RAQ1 and SAQ1 airflows. Every other code gets 9 and 9.
            Select Case CIntSafty(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_KikiType))
                Case 11, 21
                    flexKikiList.Item(i, 32) = 3
                    flexKikiList.Item(i, 33) = 2
                Case 1, 2
                    Dim iInOut As Short
                    ' A GetInOut result outside 0 to 3 leaves columns 32 and 33 unset.
                    iInOut = GetInOut(GetKikiFlg_N(flexKikiList.Item(i, ListTextMatrixIndex.mcintListIdx_HinbanPN)))
                    Select Case iInOut
                        Case 0
                            Dim RA_Q1, SA_Q1 As Single
                            RA_Q1 = 0
                            SA_Q1 = 0
                            ' Only the first tblHinbanD row is read. Example: RAQ1 0 and SAQ1 120
                            ' gives 3 and 2, and both at 0 gives 8 and 8.
                            gcmd.CommandText = "select * from tblHinbanD WHERE BuzaiID=" & flexKikiList.Item(i, 22) & " ORDER BY ZumenID,BuzaiID"
                            gdbRD = gcmd.ExecuteReader
                            Do While gdbRD.Read
                                RA_Q1 = CSngSafty(gdbRD("RAQ1").ToString)
                                SA_Q1 = CSngSafty(gdbRD("SAQ1").ToString)
                                Exit Do
                            Loop
                            gdbRD.Close()
                            If (RA_Q1 > 0 And SA_Q1 > 0) Then
                                flexKikiList.Item(i, 32) = 1
                                flexKikiList.Item(i, 33) = 1
                            ElseIf RA_Q1 > 0 Then
                                flexKikiList.Item(i, 32) = 2
                                flexKikiList.Item(i, 33) = 3
                            ElseIf SA_Q1 > 0 Then
                                flexKikiList.Item(i, 32) = 3
                                flexKikiList.Item(i, 33) = 2
                            Else
                                flexKikiList.Item(i, 32) = 8
                                flexKikiList.Item(i, 33) = 8
                            End If
                        Case 1
                            flexKikiList.Item(i, 32) = 3
                            flexKikiList.Item(i, 33) = 2
                        Case 2
                            flexKikiList.Item(i, 32) = 2
                            flexKikiList.Item(i, 33) = 3
                        Case 3
                            flexKikiList.Item(i, 32) = 1
                            flexKikiList.Item(i, 33) = 1
                    End Select
                Case Else
                    flexKikiList.Item(i, 32) = 9
                    flexKikiList.Item(i, 33) = 9
            End Select
        Next

        ' ReadSortData is given strval, and flexKikiList_Sort then sorts the grid with it, after
        ' every sort-key column above has been filled.
        Dim strval As String = ""
        ReadSortData(strval)

        flexKikiList_Sort(strval)

    End Sub

End Class
