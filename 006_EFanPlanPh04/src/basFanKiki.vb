' Chooses product numbers for one row of a planning grid. SenHinbanAutoNew loads candidates from
' MstHinS0New into the work grid FlexArray2, whose columns Array2Code names. It finds each
' candidate's hood code through getHoodHinban_Color or a tblHinHood fallback, fills per-notch Q
' values, picks a candidate and writes names, codes, counts, prices and scaled Q back into
' FlexArray. When no single candidate reaches the required Q, CalcHinban searches unit counts
' across candidates and the result spreads over inserted rows. The routines share module-level
' commands and readers, so each reader must be closed before its command runs again.
Option Strict Off
Option Explicit On

Module basFanKiki

    Public gintPictSw As Short
    ''' <summary>
    ''' Read only in SenHinbanAutoNew, after CalcHinban has run: any value above zero discards the
    ''' computed mix and takes one unit of the last candidate row instead.
    ''' </summary>
    Public gdblNeedRest As Double 'ガラリが必要なＱ量


    ''' <summary>
    ''' Fills one row of FlexArray with an automatically chosen main product, its hood and switch
    ''' parts, their names, prices, counts and scaled Q values. intSw selects the layout: -1 reads
    ''' the need from column 14, may combine several products and inserts continuation rows; 1
    ''' simply takes the first candidate. intRow is ByRef and ends on the last row written, so
    ''' callers see inserted rows. strHinban is either a MainPN or the literal "Q-hi", strAddPN
    ''' forces a suffix, and Mesc with resultMescData removes candidates flagged for that Mesc
    ''' index.
    ''' </summary>
    Public Sub SenHinbanAutoNew(ByRef FlexArray As C1.Win.C1FlexGrid.C1FlexGrid, ByRef FlexArray2 As C1.Win.C1FlexGrid.C1FlexGrid, ByRef intRow As Short, ByRef intSw As Short, ByRef strHinban As String, ByRef strAddPN As String, ByRef intFlgSW As Short, ByRef Mesc As String, ByRef resultMescData As List(Of MescRecord))

        Dim intKikiFlg_N As Integer
        Dim intQhiKikiFlg_N As Integer
        Dim intQRow As Short
        Dim intQRow2 As Short
        Dim intTmp1 As Short
        Dim intSQ As Short
        Dim sngTanka As Single
        Dim sngNeedSafty As Single
        Dim intCRType As Short
        Dim strCRType As String
        Dim strCRMainPN As String
        Dim intKeijyou As Short
        Dim strGabariCode As String
        Dim intHiLo As Short
        Dim intSelectNotch As Short
        ' Collects the FlexArray2 rows that CalcHinban gave a nonzero MultiDai; sized for eleven
        ' entries.
        Dim intCntRow(10) As Short
        Dim intCntRow2 As Short
        Dim dbLngTanka As Long
        Dim intQ As Single
        Dim intNotchType As Short
        Dim intNotchType1 As Short
        Dim intNotchType2 As Short
        Dim sngNeedQty As Single
        Dim strHinban10 As String
        Dim strKeijyouPN As String
        Dim strMinPn() As String
        Dim sngQ0() As Single
        Dim sngQ() As Single
        Dim sngQ1() As Single
        Dim intFlgQ() As Short
        Dim intZai As Short
        Dim intShape As Short
        Dim intUse As Short
        Dim intWind As Short
        Dim intHoodWind As Short
        Dim intGarari As Short
        Dim intAmi As Short
        Dim intVB As Short
        Dim intFD As Short
        Dim intFD120 As Short
        Dim strIro As String
        ' Separate command for the MstHinS7 colour lookup, so the MstHinS0New reader on gcmdMst
        ' can stay open while it runs.
        Dim dbdbDt As New OleDb.OleDbCommand
        Dim dbdbRD As OleDb.OleDbDataReader
        Dim intInOut As Short
        Dim intKikiType As Short

        ' Errors jump to ErrorHandler at the end of the routine.
        On Error GoTo ErrorHandler
        intSelectNotch = 0

        ' Clears the result cells this call is about to fill, so an early exit leaves the row
        ' empty rather than holding the previous choice. Numeric cells get 0 and text cells get an
        ' empty string.
        Select Case intSw
            Case -1
                FlexArray.Item(intRow, 16) = 0
                FlexArray.Item(intRow, 17) = 0
                FlexArray.Item(intRow, 18) = 0
                FlexArray.Item(intRow, 22) = ""
                FlexArray.Item(intRow, 23) = ""
                FlexArray.Item(intRow, 24) = 0

                FlexArray.Item(intRow, 37) = ""


                FlexArray.Item(intRow, 25) = ""
                FlexArray.Item(intRow, 26) = ""
                FlexArray.Item(intRow, 27) = 0

                FlexArray.Item(intRow, 38) = ""

                FlexArray.Item(intRow, 29) = ""
                FlexArray.Item(intRow, 30) = ""
                FlexArray.Item(intRow, 31) = 0
                FlexArray.Item(intRow, 39) = ""

                FlexArray.Item(intRow, 34) = ""
                FlexArray.Item(intRow, 35) = ""
                FlexArray.Item(intRow, 40) = 0

                FlexArray.Item(intRow, 20) = ""

                FlexArray.Item(intRow, 51) = ""
                FlexArray.Item(intRow, 52) = ""
                FlexArray.Item(intRow, 53) = ""
                FlexArray.Item(intRow, 54) = ""

                FlexArray.Item(intRow, 55) = 0

            ' The intSw 1 layout keeps its results in columns 5 to 33, so a different set of cells
            ' is cleared.
            Case 1
                FlexArray.Item(intRow, 20) = 0
                FlexArray.Item(intRow, 21) = 0
                FlexArray.Item(intRow, 22) = 0
                FlexArray.Item(intRow, 5) = ""
                FlexArray.Item(intRow, 6) = ""
                FlexArray.Item(intRow, 7) = 0

                FlexArray.Item(intRow, 16) = ""

                FlexArray.Item(intRow, 8) = ""
                FlexArray.Item(intRow, 9) = ""
                FlexArray.Item(intRow, 10) = 0

                FlexArray.Item(intRow, 17) = ""

                FlexArray.Item(intRow, 12) = ""
                FlexArray.Item(intRow, 13) = ""
                FlexArray.Item(intRow, 14) = 0

                FlexArray.Item(intRow, 18) = ""
                FlexArray.Item(intRow, 19) = 0

                FlexArray.Item(intRow, 30) = ""
                FlexArray.Item(intRow, 31) = ""
                FlexArray.Item(intRow, 32) = ""
                FlexArray.Item(intRow, 33) = 0
        End Select


        '品番自動計算処理
        sngNeedSafty = CDblSafty(FlexArray.Item(intRow, 14))
        intNotchType = 4

        ' Column 12 picks the colour letter that the suffix matching later looks for inside
        ' CRName: 0 gives "W", 1 gives "C", anything else disables the colour check. The required
        ' Q read just above from column 14 is used only by the intSw -1 selection.
        Select Case CIntSafty(FlexArray.Item(intRow, 12))
            Case 0
                strCRType = "W"
            Case 1
                strCRType = "C"
            Case Else
                strCRType = ""
        End Select

        ' The intSw -1 layout keeps the type in column 45 and the intSw 1 layout in column 25; any
        ' other intSw leaves it at 0.
        intCRType = 0
        Select Case intSw
            Case -1
                strCRMainPN = FlexArray.Item(intRow, 3)
                intCRType = FlexArray.Item(intRow, 45)
            Case 1
                strCRMainPN = FlexArray.Item(intRow, 2)
                intCRType = FlexArray.Item(intRow, 25)
        End Select

        ' Only types 1 to 7 continue; any other value, including the 0 left for an intSw other
        ' than -1 or 1, ends the call with the row already cleared.
        Select Case intCRType
            Case 1
                intKeijyou = 0
            Case 2
                intKeijyou = 3
            Case 3
                intKeijyou = 4
            Case 4
                intKeijyou = 5
            Case 5
                intKeijyou = 6
            Case 6
                intKeijyou = 2
            Case 7
                intKeijyou = 19
            Case Else
                Exit Sub
        End Select


        ' Opens the master database used by gcmdMst before the candidate query below.
        Call OpenMstDB()

        ' For the Q-hi pseudo number the candidate set is chosen by a KikiFlg_N code instead of a
        ' MainPN. QhiType 0, 1 and 4 map directly; 2 and 3 split on L_W.Location, where 0 to 2 and
        ' 3 to 7 give different codes. A Location outside 0 to 7 leaves the code at 0.
        If strHinban = "Q-hi" Then
            '器区分を求める
            Select Case mTarKikiBaseFlg.QhiType
                Case 0
                    intQhiKikiFlg_N = 30102
                Case 1
                    intQhiKikiFlg_N = 30103
                Case 2
                    Select Case L_W.Location
                        Case 0, 1, 2
                            intQhiKikiFlg_N = 30203
                        Case 3 To 7
                            intQhiKikiFlg_N = 30201
                    End Select
                Case 3
                    Select Case L_W.Location
                        Case 0, 1, 2
                            intQhiKikiFlg_N = 30204
                        Case 3 To 7
                            intQhiKikiFlg_N = 30202
                    End Select
                Case 4
                    intQhiKikiFlg_N = 60300
            End Select
        End If

        ' Resets the work grid to its header row and the 22 columns indexed by Array2Code, so
        ' candidate rows start at 1 and a row index equals the candidate number.
        FlexArray2.Rows.Count = 1
        FlexArray2.Cols.Count = 22
        intQRow2 = 0
        gcmdMst.Parameters.Clear()
        ' The intSw -1 queries add Flg_Jouji=1 and the intSw 1 queries do not, except the QhiType
        ' 4 query, which always carries it and replaces the KikiFlg_N filter with KikiFlg_1 and
        ' KikiFlg_2. Only MainPN is bound as a parameter; the numeric code is concatenated into
        ' the text.
        Select Case intSw
            Case -1
                If strHinban = "Q-hi" Then
                    gcmdMst.CommandText = "select * from MstHinS0New WHERE KikiFlg_N=" & intQhiKikiFlg_N & " AND Flg_Jouji=1"
                    If mTarKikiBaseFlg.QhiType = 4 Then
                        gcmdMst.CommandText = "select * from MstHinS0New WHERE KikiFlg_1=6 AND KikiFlg_2=3 AND Flg_Jouji=1"
                    End If
                Else
                    gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN = ? AND Flg_Jouji=1"
                    gcmdMst.Parameters.AddWithValue("@MainPN", If(strHinban, ""))
                End If
            Case 1
                If strHinban = "Q-hi" Then
                    gcmdMst.CommandText = "select * from MstHinS0New WHERE KikiFlg_N=" & intQhiKikiFlg_N
                    If mTarKikiBaseFlg.QhiType = 4 Then
                        gcmdMst.CommandText = "select * from MstHinS0New WHERE KikiFlg_1=6 AND KikiFlg_2=3 AND Flg_Jouji=1"
                    End If
                Else
                    gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN = ?"
                    gcmdMst.Parameters.AddWithValue("@MainPN", If(strHinban, ""))
                End If
        End Select
        ' Sorting by MainPN makes row 1 of FlexArray2 the lowest MainPN, which is the row intSw 1
        ' takes.
        gcmdMst.CommandText = gcmdMst.CommandText & " order by MainPN"

        ' gdbRDMst is the module-wide reader; it stays open through this loop and is closed before
        ' getHoodHinban_Color reuses gcmdMst and gdbRDMst.
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows Then

            Do While gdbRDMst.Read

                ' Mesc filter: the resultMescData record whose strMainHinban equals the trimmed
                ' MainPN is found, and the number formed by Mesc from its fifth character onward,
                ' minus one, indexes that record's strMescNo list. For example a tail of "3" reads
                ' strMescNo(2); if that entry is "1" the candidate is skipped. An index outside
                ' the list, or no matching record, keeps the candidate.
                If Mesc <> "" Then
                    If resultMescData IsNot Nothing Then
                        Dim intFlg As String = gdbRDMst("MainPN").ToString.Trim
                        Dim jj As Boolean = False
                        Dim ii As Integer = -1
                        For kk As Integer = 0 To resultMescData.Count - 1
                            If resultMescData(kk).strMainHinban = intFlg Then
                                jj = True
                                ii = kk
                                Exit For
                            End If
                        Next
                        If jj = True Then
                            Dim indexM As Integer = CInt(Mesc.Substring(4)) - 1
                            If indexM >= 0 AndAlso indexM < resultMescData(ii).strMescNo.Count Then
                                Dim strVal As String = resultMescData(ii).strMescNo(indexM)
                                If strVal = "1" Then
                                    ' Mescデータがある機器対象に使用不可、飛ばす
                                    gdbRDMstHinAuto.Close()
                                    Continue Do
                                End If
                            End If
                        End If
                    End If
                End If

                ' With QhiType 4, names containing "-H", and depending on QhiKW_KWC also those
                ' containing "KWC-" or "KW-", are skipped by jumping to Line10. IndexOf > 0 means
                ' a match at the very first character does not count.
                If strHinban = "Q-hi" Then
                    If mTarKikiBaseFlg.QhiType = 4 Then
                        If gdbRDMst.Item("MainPN").ToString.IndexOf("-H") > 0 Then
                            GoTo Line10
                        End If
                        Select Case mTarKikiBaseFlg.QhiKW_KWC
                            Case 0
                                If gdbRDMst.Item("MainPN").ToString.IndexOf("KWC-") > 0 Then
                                    GoTo Line10
                                End If
                            Case 1
                                If gdbRDMst.Item("MainPN").ToString.IndexOf("KW-") > 0 Then
                                    GoTo Line10
                                End If
                        End Select
                    End If
                End If
                ' Appends one candidate row; the grid grows by one before intQRow2 is used as the
                ' new row index.
                FlexArray2.Rows.Count = FlexArray2.Rows.Count + 1
                intQRow2 = intQRow2 + 1
                FlexArray2.Item(intQRow2, Array2Code.Hinban) = gdbRDMst.Item("MainPN").ToString
                FlexArray2.Item(intQRow2, Array2Code.HinName) = gdbRDMst.Item("PName1").ToString
                ' KikiFlg first holds the raw KikiFlg_N; after the loop it is replaced by the
                ' derived type.
                FlexArray2.Item(intQRow2, Array2Code.KikiFlg) = gdbRDMst.Item("KikiFlg_N")
                FlexArray2.Item(intQRow2, Array2Code.Kokei) = gdbRDMst.Item("Kokei")
                FlexArray2.Item(intQRow2, Array2Code.ColorCode) = gdbRDMst.Item("CRType").ToString

                FlexArray2.Item(intQRow2, Array2Code.FDType) = gdbRDMst.Item("HDType").ToString
                FlexArray2.Item(intQRow2, Array2Code.FdNum) = gdbRDMst.Item("HDNum").ToString

                ' The switch part code comes from SWCHinban when SwType is 1 and from SWHinban
                ' otherwise.
                If mTarKikiBaseFlg.SwType = 1 Then
                    FlexArray2.Item(intQRow2, Array2Code.HinbanB2) = gdbRDMst.Item("SWCHinban").ToString
                Else
                    FlexArray2.Item(intQRow2, Array2Code.HinbanB2) = gdbRDMst.Item("SWHinban").ToString
                End If
                ' Declared outside the loop, so once the loop ends it holds the value from the
                ' last appended row, which then decides the type for every row.
                intKikiFlg_N = gdbRDMst.Item("KikiFlg_N")

                FlexArray2.Item(intQRow2, Array2Code.HinbanPN) = gdbRDMst.Item("MainPN").ToString 'Q1ような品番ある
                FlexArray2.Item(intQRow2, Array2Code.CRName) = gdbRDMst.Item("CRName").ToString
                FlexArray2.Item(intQRow2, Array2Code.LVMainPN) = gdbRDMst.Item("LVMainPN").ToString

                FlexArray2.Item(intQRow2, Array2Code.KikiFlg_N) = gdbRDMst.Item("KikiFlg_N")
                ' Hinban becomes MainPN plus a suffix. An LV suffix is appended first; a non-empty
                ' strAddPN replaces it and is also stored in LVMainPN.
                If gdbRDMst.Item("LVMainPN").ToString <> "" Then
                    FlexArray2.Item(intQRow2, Array2Code.Hinban) = gdbRDMst.Item("MainPN").ToString & gdbRDMst.Item("LVMainPN").ToString
                    If strAddPN <> "" Then
                        FlexArray2.Item(intQRow2, Array2Code.LVMainPN) = strAddPN
                        FlexArray2.Item(intQRow2, Array2Code.Hinban) = gdbRDMst.Item("MainPN").ToString & strAddPN
                    End If
                End If
                ' When CRName is set, Hinban is rebuilt from MainPN alone, so a colour suffix
                ' replaces an LV suffix added above. If CRName already contains the colour letter
                ' past its first character, it is used; otherwise MstHinS7 rows with the same
                ' CRType are scanned, and the first CRMainPN containing the letter is used and
                ' stored in CRName. With no colour letter, CRName is used as it is. Example:
                ' MainPN "P", CRName "-C1", letter "W", MstHinS7 offering "-W1" gives Hinban
                ' "P-W1".
                If gdbRDMst.Item("CRName").ToString <> "" Then
                    If strCRType <> "" Then
                        If gdbRDMst.Item("CRName").ToString.IndexOf(strCRType) > 0 Then
                            FlexArray2.Item(intQRow2, Array2Code.Hinban) = gdbRDMst.Item("MainPN").ToString & gdbRDMst.Item("CRName").ToString
                        Else
                            dbdbDt.Connection = gcnMstDatabase
                            dbdbDt.CommandText = "select * from MstHinS7 WHERE CRType=? order by CRType"
                            dbdbDt.Parameters.Clear()
                            dbdbDt.Parameters.AddWithValue("@CRType", gdbRDMst.Item("CRType").ToString)
                            dbdbRD = dbdbDt.ExecuteReader
                            If dbdbRD.HasRows Then
                                Do While dbdbRD.Read
                                    If dbdbRD.Item("CRMainPN").ToString.IndexOf(strCRType) > 0 Then
                                        FlexArray2.Item(intQRow2, Array2Code.Hinban) = gdbRDMst.Item("MainPN").ToString & dbdbRD.Item("CRMainPN").ToString
                                        FlexArray2.Item(intQRow2, Array2Code.CRName) = dbdbRD.Item("CRMainPN").ToString
                                        Exit Do
                                    End If
                                Loop
                            End If
                            dbdbRD.Close()
                        End If
                    Else
                        FlexArray2.Item(intQRow2, Array2Code.Hinban) = gdbRDMst.Item("MainPN").ToString & gdbRDMst.Item("CRName").ToString
                    End If

                    ' strAddPN also wins over any colour suffix and is stored in CRName.
                    If strAddPN <> "" Then
                        FlexArray2.Item(intQRow2, Array2Code.CRName) = strAddPN
                        FlexArray2.Item(intQRow2, Array2Code.Hinban) = gdbRDMst.Item("MainPN").ToString & strAddPN
                    End If
                End If
' Target of the QhiType 4 name filters; a row that jumps here is not appended.
Line10:
            Loop
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()

        ' The type is derived once from the last appended row's KikiFlg_N and written over every
        ' row's KikiFlg, so all candidates are treated as one type. CalcHinban later reads it from
        ' row 1.
        intKikiType = GetKikiType(intKikiFlg_N)
        For intQRow2 = 1 To FlexArray2.Rows.Count - 1
            FlexArray2.Item(intQRow2, Array2Code.KikiFlg) = intKikiType
        Next

        ' No candidate survived the query and the filters; the row stays as cleared above.
        If FlexArray2.Rows.Count = 1 Then Exit Sub

        ' The hood lookup runs only when the first candidate has a positive hood count (HDNum);
        ' otherwise only row 1 is reset in the Else branch.
        If CIntSafty(FlexArray2.Item(1, Array2Code.FdNum)) > 0 Then
            intZai = 0
            intShape = 0
            intUse = 0
            intHoodWind = 0
            intVB = 0
            intFD = 0
            intHiLo = 0
            intFD120 = 0
            intGarari = 0
            intAmi = 0
            strIro = ""
            intWind = 0

            ' The in/out index comes from the first candidate's Hinban. A result of 2 is folded
            ' into 0, so it shares entry 0 of mtargetKikiBaseInout.
            intInOut = GetInOut(GetKikiFlg_N(CStr(FlexArray2.Item(1, Array2Code.Hinban))))
            If intInOut = 2 Then intInOut = 0

            'KikiBase_New
            If intKikiType = 1 Or intKikiType = 2 Or intKikiType = 21 Or intKikiType = 22 Or intKikiType = 25 Or intKikiType = 120 Then
                ' For types 1, 2, 21, 22, 25 and 120 the material comes from QhiZai: 0 gives 93
                ' and anything else 91. intFD120 is set, so the following attributes also come
                ' from the Qhi settings of mTarKikiBaseFlg. getHoodHinban_Color subtracts 90 from
                ' such values, so 93 becomes Zaisitu=3.
                If mTarKikiBaseFlg.QhiZai = 0 Then
                    intZai = 93
                Else
                    intZai = 91
                End If
                intFD120 = 1
            Else
                ' Every other type reads each attribute from mtargetKikiBaseInout at the in/out
                ' index.
                intZai = mtargetKikiBaseInout(intInOut).Zai
            End If
            ' Shape follows QhiShape: 0 gives 91 and anything else 94. When material and shape are
            ' both above 90, getHoodHinban_Color also demands zetaEA and zetaOA of 999.
            If intFD120 = 1 Then
                If mTarKikiBaseFlg.QhiShape = 0 Then
                    intShape = 91
                Else
                    intShape = 94
                End If
            Else
                intShape = mtargetKikiBaseInout(intInOut).Shape
            End If
            If intFD120 = 1 Then
                intUse = 0
            Else
                intUse = mtargetKikiBaseInout(intInOut).Use
            End If

            ' The Qhi path fixes the louver and net flags at 0, which getHoodHinban_Color turns
            ' into Fuzoku_Garari<>1 and Fuzoku_Musiami<>1.
            If intFD120 = 1 Then
                intGarari = 0
                intAmi = 0
            Else
                intGarari = mtargetKikiBaseInout(intInOut).Garari
                intAmi = mtargetKikiBaseInout(intInOut).Ami
            End If

            ' Wind class passed to getHoodHinban_Color: 2 for the Qhi types, 0 for pipe models or
            ' type 9, otherwise 1. The pipe check that follows overrides all of these, including
            ' 2, to 0.
            If intKikiType = 1 Or intKikiType = 2 Or intKikiType = 21 Or intKikiType = 22 Or intKikiType = 25 Or intKikiType = 120 Then
                intWind = 2
            Else
                'ななめの場合
                If IsPaipe_All_In(intKikiFlg_N) = 1 Or intKikiType = 9 Then
                    intWind = 0
                Else
                    intWind = 1
                End If
            End If
            'パイプ用はすべて標準風
            If IsPaipe_All_In(intKikiFlg_N) = 1 Then
                intWind = 0
            End If
            ' intHoodWind feeds only the tblHinHood fallback query. intSw -1 uses 2, 1 or 0 and
            ' intSw 1 uses 5, 4 or 3, for the Qhi path, in/out 0 and any other in/out value
            ' respectively.
            Select Case intSw
                Case -1
                    If intFD120 = 1 Then
                        intHoodWind = 2
                    Else
                        If intInOut = 0 Then
                            intHoodWind = 1
                        Else
                            intHoodWind = 0
                        End If
                    End If
                Case 1
                    If intFD120 = 1 Then
                        intHoodWind = 5
                    Else
                        If intInOut = 0 Then
                            intHoodWind = 4
                        Else
                            intHoodWind = 3
                        End If
                    End If
            End Select

            If intFD120 = 1 Then
                intVB = mTarKikiBaseFlg.QhiVB
            Else
                intVB = mtargetKikiBaseInout(intInOut).VB
            End If

            If intFD120 = 1 Then
                intFD = mTarKikiBaseFlg.QhiFD
            Else
                intFD = mtargetKikiBaseInout(intInOut).FD
            End If


            If intFD120 = 1 Then
                strIro = mTarKikiBaseFlg.QhiIro
            Else
                strIro = mtargetKikiBaseInout(intInOut).Iro
            End If


            ' HiLo later decides which notch supplies Q: the Qhi path uses QhiHiLo, in/out 1 uses
            ' AirInHiLo, and the rest use HiLo.
            If intFD120 = 1 Then
                intHiLo = mTarKikiBaseFlg.QhiHiLo
            Else
                If intInOut = 1 Then
                    intHiLo = mTarKikiBaseFlg.AirInHiLo
                Else
                    intHiLo = mTarKikiBaseFlg.HiLo
                End If
            End If


            ' Plan group 1 reads the PES hood database and every other group the SP one;
            ' getHoodHinban_Color makes the same choice, so the fallback query runs on the same
            ' connection.
            If L_W.PlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If


            ' Each candidate gets a hood code keyed by its Kokei value. getHoodHinban_Color is
            ' tried first; when it returns empty, tblHinHood is queried and its first row supplies
            ' the code.
            For intQRow2 = 1 To FlexArray2.Rows.Count - 1

                strHinban10 = ""
                intTmp1 = CIntSafty(FlexArray2.Item(intQRow2, Array2Code.Kokei)) 'フードの寸法
                ' Receives intWind, not intHoodWind, and the type derived from intKikiFlg_N, which
                ' is the same value as intKikiType.
                strHinban10 = getHoodHinban_Color(intTmp1, intZai, intShape, intUse, intWind, intGarari, intAmi, intFD, intVB, strIro, GetKikiType(intKikiFlg_N))

                If strHinban10 <> "" Then
                    FlexArray2.Item(intQRow2, Array2Code.HinbanB1) = strHinban10
                Else
                    ' Values are concatenated into the SQL; GroupNo limits rows to the current
                    ' plan group, and only the first row in FY_Hinban order is used.
                    gcmdMstHinAuto.CommandText = "select * from tblHinHood WHERE duct=" & CIntSafty(FlexArray2.Item(intQRow2, Array2Code.Kokei)) & " AND Zaisitu=" & intZai & " AND Keijyou=" & intShape & " AND Youto=" & intUse & " AND Wind=" & intHoodWind & " AND Fuzoku_Garari=" & intGarari & " AND Fuzoku_Musiami=" & intAmi & " AND GroupNo=" & L_W.PlanGroupNo & " order by FY_Hinban"
                    gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
                    If Not (gdbRDMstHinAuto.HasRows) Then
                        FlexArray2.Item(intQRow2, Array2Code.HinbanB1) = ""
                    Else
                        Do While gdbRDMstHinAuto.Read
                            ' The code column depends on FD and VB: FD 0 reads FY_, VB_ or
                            ' Other_Hinban for VB 0, 1 or 2; FD 1 reads the _FD120 variants for
                            ' type 8 and the _FD variants otherwise. Other FD or VB values write
                            ' nothing. The Exit Do keeps only the first row.
                            Select Case intFD
                                Case 0
                                    Select Case intVB
                                        Case 0
                                            FlexArray2.Item(intQRow2, Array2Code.HinbanB1) = gdbRDMstHinAuto.Item("FY_Hinban").ToString
                                        Case 1
                                            FlexArray2.Item(intQRow2, Array2Code.HinbanB1) = gdbRDMstHinAuto.Item("VB_Hinban").ToString
                                        Case 2
                                            FlexArray2.Item(intQRow2, Array2Code.HinbanB1) = gdbRDMstHinAuto.Item("Other_Hinban").ToString
                                    End Select
                                Case 1
                                    If intKikiType = 8 Then
                                        Select Case intVB
                                            Case 0
                                                FlexArray2.Item(intQRow2, Array2Code.HinbanB1) = gdbRDMstHinAuto.Item("FY_Hinban_FD120").ToString
                                            Case 1
                                                FlexArray2.Item(intQRow2, Array2Code.HinbanB1) = gdbRDMstHinAuto.Item("VB_Hinban_FD120").ToString
                                            Case 2
                                                FlexArray2.Item(intQRow2, Array2Code.HinbanB1) = gdbRDMstHinAuto.Item("Other_Hinban_FD120").ToString
                                        End Select
                                    Else
                                        Select Case intVB
                                            Case 0
                                                FlexArray2.Item(intQRow2, Array2Code.HinbanB1) = gdbRDMstHinAuto.Item("FY_Hinban_FD").ToString
                                            Case 1
                                                FlexArray2.Item(intQRow2, Array2Code.HinbanB1) = gdbRDMstHinAuto.Item("VB_Hinban_FD").ToString
                                            Case 2
                                                FlexArray2.Item(intQRow2, Array2Code.HinbanB1) = gdbRDMstHinAuto.Item("Other_Hinban_FD").ToString
                                        End Select
                                    End If

                            End Select
                            Exit Do
                        Loop
                    End If
                    ' Closing here is required because the next iteration, or the next
                    ' getHoodHinban_Color call, opens gdbRDMstHinAuto again.
                    gdbRDMstHinAuto.Close()
                End If
            Next

            intTmp1 = 0
            intNotchType = 0
            intNotchType1 = 0
            intNotchType2 = 0

            strGabariCode = ""
            strHinban10 = ""
            strCRMainPN = ""
            intSQ = 0
            strKeijyouPN = ""
            ReDim strMinPn(-1)

            ' Second pass: for each candidate the Q-related cells are reset, then Get_Q_HinS1New
            ' loads per-notch Q values for its product and hood into sixteen-slot arrays (indexes
            ' 0 to 15).
            For intQRow2 = 1 To FlexArray2.Rows.Count - 1
                FlexArray2.Item(intQRow2, Array2Code.Q0) = 0
                FlexArray2.Item(intQRow2, Array2Code.Q) = 0
                FlexArray2.Item(intQRow2, Array2Code.Q1) = 0
                FlexArray2.Item(intQRow2, Array2Code.Pow) = 0
                FlexArray2.Item(intQRow2, Array2Code.SelectNotch) = 0
                FlexArray2.Item(intQRow2, Array2Code.NotchType) = ""

                FlexArray2.Item(intQRow2, Array2Code.MultiDai) = 0

                ReDim sngQ0(15)
                ReDim sngQ(15)
                ReDim sngQ1(15)
                ReDim intFlgQ(15)
                strKeijyouPN = FlexArray2.Item(intQRow2, Array2Code.HinbanPN)
                ' intTmp1 is tested after the call; only a value above 1 allows a notch other than
                ' index 0 to be chosen.
                Call Get_Q_HinS1New(strKeijyouPN, FlexArray2.Item(intQRow2, Array2Code.HinbanB1), sngQ0, sngQ, sngQ1, intFlgQ, intTmp1)

                ' Notch scan over frmMain.cboNotch: an item "強弱なし" sets both indexes to 0 and
                ' stops the scan; "特強" is skipped; an item containing 強 sets intNotchType, and one
                ' containing 弱 or 常時 sets intNotchType1, with later items overwriting earlier
                ' ones. Example: items 特強, 強, 弱 give intNotchType 1 and intNotchType1 2.
                intNotchType = -1 '特強・強
                intNotchType1 = -1 '弱・常時
                For intNotchType2 = 0 To frmMain.cboNotch.Items.Count - 1
                    If frmMain.cboNotch.Items.Item(intNotchType2).ToString = "強弱なし" Then
                        intNotchType = 0
                        intNotchType1 = 0
                        Exit For
                    End If
                    If frmMain.cboNotch.Items.Item(intNotchType2).ToString = "特強" Then
                        '補正 2012/05/17
                    Else
                        If frmMain.cboNotch.Items.Item(intNotchType2).ToString.IndexOf("強") <> -1 Then
                            intNotchType = intNotchType2
                        Else
                            If frmMain.cboNotch.Items.Item(intNotchType2).ToString.IndexOf("弱") <> -1 Then
                                intNotchType1 = intNotchType2
                            Else
                                If frmMain.cboNotch.Items.Item(intNotchType2).ToString.IndexOf("常時") <> -1 Then
                                    intNotchType1 = intNotchType2
                                End If
                            End If
                        End If
                    End If
                Next
                ' When only one kind was found, both indexes take it; when neither was found both
                ' stay -1, and the > 0 tests below then skip notch selection.
                If intNotchType = -1 Then
                    If intNotchType1 <> -1 Then intNotchType = intNotchType1
                End If
                If intNotchType1 = -1 Then
                    If intNotchType <> -1 Then intNotchType1 = intNotchType
                End If

                ' Index 0 is used first when its Q is nonzero and its flag is 1; SelectNotch
                ' stores the 1-based position and NotchType the first combo item.
                If sngQ(0) <> 0 And intFlgQ(0) = 1 Then
                    '1段品番のＱ値があれば設定 2012/05/14
                    FlexArray2.Item(intQRow2, Array2Code.Q0) = sngQ0(0)
                    FlexArray2.Item(intQRow2, Array2Code.Q) = sngQ(0)
                    FlexArray2.Item(intQRow2, Array2Code.Q1) = sngQ1(0)
                    FlexArray2.Item(intQRow2, Array2Code.SelectNotch) = 1
                    FlexArray2.Item(intQRow2, Array2Code.NotchType) = frmMain.cboNotch.Items(0).ToString
                End If
                ' With more than one notch, HiLo 0 uses intNotchType and HiLo 1 uses
                ' intNotchType1, replacing the index 0 values only if that notch has a nonzero Q
                ' and flag 1. Example: intNotchType 1 with sngQ(1) 4.2 and intFlgQ(1) 1 sets Q to
                ' 4.2, SelectNotch to 2 and NotchType to the second combo item.
                If intTmp1 > 1 Then
                    If intHiLo = 0 Then
                        If intNotchType > 0 Then
                            If sngQ(intNotchType) <> 0 And intFlgQ(intNotchType) = 1 Then
                                FlexArray2.Item(intQRow2, Array2Code.Q0) = sngQ0(intNotchType)
                                FlexArray2.Item(intQRow2, Array2Code.Q) = sngQ(intNotchType)
                                FlexArray2.Item(intQRow2, Array2Code.Q1) = sngQ1(intNotchType)
                                FlexArray2.Item(intQRow2, Array2Code.SelectNotch) = intNotchType + 1
                                FlexArray2.Item(intQRow2, Array2Code.NotchType) = frmMain.cboNotch.Items(intNotchType).ToString
                            End If
                        End If
                    End If
                    If intHiLo = 1 Then
                        If intNotchType1 > 0 Then
                            If sngQ(intNotchType1) <> 0 And intFlgQ(intNotchType1) = 1 Then
                                FlexArray2.Item(intQRow2, Array2Code.Q0) = sngQ0(intNotchType1)
                                FlexArray2.Item(intQRow2, Array2Code.Q) = sngQ(intNotchType1)
                                FlexArray2.Item(intQRow2, Array2Code.Q1) = sngQ1(intNotchType1)
                                FlexArray2.Item(intQRow2, Array2Code.SelectNotch) = intNotchType1 + 1
                                FlexArray2.Item(intQRow2, Array2Code.NotchType) = frmMain.cboNotch.Items(intNotchType1).ToString
                            End If
                        End If
                    End If
                End If
            Next
        Else
            ' Without a hood count only candidate row 1 is reset; intSw 1 reads only that row.
            intQRow2 = 1
            FlexArray2.Item(intQRow2, Array2Code.HinbanB1) = ""
            FlexArray2.Item(intQRow2, Array2Code.Q0) = 0
            FlexArray2.Item(intQRow2, Array2Code.Q) = 0
            FlexArray2.Item(intQRow2, Array2Code.Q1) = 0
            FlexArray2.Item(intQRow2, Array2Code.Pow) = 0
            FlexArray2.Item(intQRow2, Array2Code.SelectNotch) = 0
            FlexArray2.Item(intQRow2, Array2Code.NotchType) = ""
            FlexArray2.Item(intQRow2, Array2Code.MultiDai) = 0
        End If

        '分割の場合
        '寸法変更やＱＳＴ変換用
        'ＱＳＴは全ての寸法がそろうまではＣＲは変えられない
        Select Case intSw
            ' intSw 1 always takes candidate row 1 with a count of 1; intInOut is reused from here
            ' on as the chosen row index, not as the in/out value.
            Case 1
                intSQ = 1
                intInOut = 1
                intQRow = 1

            Case -1

                '★寸法の指定がある場合
                '寸法が一つしかない場合
                If FlexArray2.Rows.Count > 2 Then
                    ' Sorting ascending by Q turns the scan below into a search for the smallest
                    ' candidate that meets the need.
                    FlexArray2.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending Or C1.Win.C1FlexGrid.SortFlags.IgnoreCase, Array2Code.Q)
                End If

                ' Picks the first row whose Q is empty, 0, or at least the required Q. Rows with Q
                ' 0 sort ahead of positive values and are therefore taken first. Example: need 5.0
                ' and sorted Q values 3.2, 4.8, 6.1 pick row 3. If no row qualifies, intInOut
                ' stays 0.
                intInOut = 0
                For intQRow2 = 1 To FlexArray2.Rows.Count - 1
                    If IsDBNull(FlexArray2.Item(intQRow2, Array2Code.Q)) Then
                        intInOut = intQRow2
                        Exit For
                    Else
                        If FlexArray2.Item(intQRow2, Array2Code.Q) = 0 Then
                            intInOut = intQRow2
                            Exit For
                        Else
                            sngNeedQty = FlexArray2.Item(intQRow2, Array2Code.Q)
                            If sngNeedSafty <= sngNeedQty Then
                                intInOut = intQRow2
                                Exit For
                            End If
                        End If
                    End If
                Next

                intSQ = 1
                '★★★★★★★★★★★★★★★★★★★★★
                If mintJudge_flg = 2 Then
                    If intInOut = 0 Then
                        Call CalcHinban(sngNeedSafty, FlexArray2)
                        intQRow = 0
                        For intCntRow2 = 1 To FlexArray2.Rows.Count - 1
                            If CIntSafty(FlexArray2.Item(intCntRow2, Array2Code.MultiDai)) > 0 Then
                                If intQRow = 0 Then
                                    intInOut = intCntRow2
                                    intSQ = CIntSafty(FlexArray2.Item(intCntRow2, Array2Code.MultiDai))
                                End If
                                intCntRow(intQRow) = intCntRow2
                                intQRow = intQRow + 1
                            End If
                        Next

                        '必要数0なら適当につけてやる
                        If gdblNeedRest > 0 Then
                            intCntRow2 = FlexArray2.Rows.Count - 1
                            intInOut = intCntRow2
                            intSQ = 1
                            intCntRow(0) = intCntRow2
                            intQRow = 1
                        End If
                    Else
                        intQRow = 1
                    End If
                End If

                '★★★★★★★★★★★★★★★★★★★★★

                If intKikiType = 9 Then
                    ' For type 9 the count is recomputed from column 7 divided by 1.65; both
                    ' Select branches divide the same way.
                    Select Case CIntSafty(FlexArray.Item(intRow, 4))
                        Case 2
                            sngNeedSafty = CSngSafty(FlexArray.Item(intRow, 7)) / 1.65
                        Case Else
                            sngNeedSafty = CSngSafty(FlexArray.Item(intRow, 7)) / 1.65
                    End Select

                    ' Counts per block of 12: below 12 gives 1, below 24 gives 2, above that
                    ' Ceiling(x/12), plus one on an exact multiple. Together this equals the whole
                    ' part of x/12 plus 1: x of 30 gives Ceiling(2.5) = 3, and x of 36 gives 3 and
                    ' then 4. The Double from Math.Ceiling is converted to Short because Option
                    ' Strict is Off.
                    If sngNeedSafty < 12 Then
                        intSQ = 1
                    Else
                        If sngNeedSafty < 24 Then
                            intSQ = 2
                        Else
                            intSQ = Math.Ceiling(sngNeedSafty / 12)
                            If sngNeedSafty - (intSQ * 12) = 0 Then
                                intSQ = intSQ + 1
                            End If
                        End If
                    End If

                End If
        End Select

        ' intInOut 0 means no candidate was chosen; the cleared row is left as it is.
        If intInOut = 0 Then
            Exit Sub
        End If

        ' intSw 1 writes through Line130, and intSw -1 falls through into Line120.
        Select Case intSw
            Case 1
                GoTo Line130
            Case -1
            Case Else
                GoTo ExitHandler2
        End Select

' Line120 writes the intSw -1 layout for candidate intInOut with count intSQ; it is re-entered
' once per extra product of a CalcHinban mix, each time for a newly inserted row.
Line120:
        strHinban10 = ""
        ' SetHinmeiTanka returns the name through strHinban10 and the price through dbLngTanka;
        ' column 22 gets the name, 23 the code, 24 the count and 37 the price.
        Call SetHinmeiTanka(FlexArray2.Item(intInOut, Array2Code.Hinban), dbLngTanka, strHinban10)
        FlexArray.Item(intRow, 22) = strHinban10
        FlexArray.Item(intRow, 23) = FlexArray2.Item(intInOut, Array2Code.Hinban)
        FlexArray.Item(intRow, 24) = intSQ
        FlexArray.Item(intRow, 37) = dbLngTanka

        If Not IsDBNull(FlexArray2.Item(intInOut, Array2Code.HinbanB1)) Then
            strHinban10 = ""
            Call SetHinmeiTanka(FlexArray2.Item(intInOut, Array2Code.HinbanB1), dbLngTanka, strHinban10)
            FlexArray.Item(intRow, 25) = strHinban10
            FlexArray.Item(intRow, 26) = FlexArray2.Item(intInOut, Array2Code.HinbanB1)
            ' The hood count is HDNum per unit times intSQ; for example HDNum 2 and intSQ 3 give
            ' 6.
            FlexArray.Item(intRow, 27) = CIntSafty(FlexArray2.Item(intInOut, Array2Code.FdNum)) * intSQ
            FlexArray.Item(intRow, 38) = dbLngTanka
        Else
            FlexArray.Item(intRow, 25) = ""
            FlexArray.Item(intRow, 26) = ""
            FlexArray.Item(intRow, 27) = 0
            FlexArray.Item(intRow, 38) = 0
        End If

        FlexArray.Item(intRow, 29) = ""
        FlexArray.Item(intRow, 30) = ""
        FlexArray.Item(intRow, 31) = 0
        FlexArray.Item(intRow, 39) = 0

        ' The switch part fills columns 29 to 31 and 39. intFlgSW 1 zeroes its count; intFlgSW 0
        ' sets it from KikiBaseFlgNew(0).SWFlg, where 1 or 3 give 0 and 0 or 2 give intSQ, and a
        ' blank code forces 0. Line130 maps SWFlg the other way round.
        If Not IsDBNull(FlexArray2.Item(intInOut, Array2Code.HinbanB2)) Then
            strHinban10 = ""
            Call SetHinmeiTanka(FlexArray2.Item(intInOut, Array2Code.HinbanB2), dbLngTanka, strHinban10)
            FlexArray.Item(intRow, 29) = strHinban10
            FlexArray.Item(intRow, 30) = FlexArray2.Item(intInOut, Array2Code.HinbanB2)
            FlexArray.Item(intRow, 31) = intSQ
            FlexArray.Item(intRow, 39) = dbLngTanka

            If intFlgSW = 1 Then
                '空調屋の普通単価表のスイッチ数
                FlexArray.Item(intRow, 31) = 0
            End If

            '本体のみを計算
            If intFlgSW = 0 Then
                Select Case KikiBaseFlgNew(0).SWFlg
                    Case 1, 3
                        FlexArray.Item(intRow, 31) = 0
                    Case 0, 2
                        FlexArray.Item(intRow, 31) = intSQ
                End Select
                If Trim(FlexArray.Item(intRow, 30)) = "" Then FlexArray.Item(intRow, 31) = 0
            End If
        End If

        FlexArray.Item(intRow, 16) = 0
        FlexArray.Item(intRow, 17) = 0
        FlexArray.Item(intRow, 18) = 0
        ' Q values are multiplied by the count and stored as text with two decimals; for example Q
        ' 4.25 with intSQ 2 gives "8.50". Values that are not above 0 leave the cell at 0.
        If FlexArray2.Item(intInOut, Array2Code.Q0) > 0 Then
            FlexArray.Item(intRow, 16) = Format(CSngSafty(FlexArray2.Item(intInOut, Array2Code.Q0)) * intSQ, "0.00")
        End If
        If FlexArray2.Item(intInOut, Array2Code.Q) > 0 Then
            FlexArray.Item(intRow, 17) = Format(CSngSafty(FlexArray2.Item(intInOut, Array2Code.Q)) * intSQ, "0.00")
        End If
        If FlexArray2.Item(intInOut, Array2Code.Q1) > 0 Then
            FlexArray.Item(intRow, 18) = Format(CSngSafty(FlexArray2.Item(intInOut, Array2Code.Q1)) * intSQ, "0.00")
        End If

        sngTanka = 0
        intQ = 0

        ' GetPow_MstHinSPEC receives the full Hinban and the chosen 1-based notch, with strIro and
        ' intSelectNotch reset first; its outputs go to column 34 and, formatted as a whole
        ' number, column 35.
        strCRMainPN = FlexArray2.Item(intInOut, Array2Code.Hinban)
        intWind = FlexArray2.Item(intInOut, Array2Code.SelectNotch)
        strIro = ""
        intSelectNotch = 0

        Call GetPow_MstHinSPEC(strCRMainPN, intWind, strIro, intSelectNotch, sngTanka, intQ, 100)
        FlexArray.Item(intRow, 34) = sngTanka
        FlexArray.Item(intRow, 35) = Format(intQ, "0")

        ' Column 40 takes the derived type, and columns 50 to 55 take the notch and the parts that
        ' Hinban was built from.
        FlexArray.Item(intRow, 40) = FlexArray2.Item(intInOut, Array2Code.KikiFlg)

        'Ｑスト
        FlexArray.Item(intRow, 50) = FlexArray2.Item(intInOut, Array2Code.SelectNotch)
        FlexArray.Item(intRow, 51) = FlexArray2.Item(intInOut, Array2Code.NotchType)
        FlexArray.Item(intRow, 52) = FlexArray2.Item(intInOut, Array2Code.HinbanPN)
        FlexArray.Item(intRow, 53) = FlexArray2.Item(intInOut, Array2Code.CRName)
        FlexArray.Item(intRow, 54) = FlexArray2.Item(intInOut, Array2Code.LVMainPN)
        FlexArray.Item(intRow, 55) = FlexArray2.Item(intInOut, Array2Code.KikiFlg_N)

        ' Removes continuation rows left by an earlier run: following rows with the same column 10
        ' value whose column 41 marker is above 50. The loop bound is fixed when the loop starts,
        ' so the first check stops it once removals shorten the grid, and the index is stepped
        ' back so the row shifted into place is examined. The first row with a different column 10
        ' value ends the scan.
        For intCntRow2 = intRow + 1 To FlexArray.Rows.Count - 1
            If intCntRow2 > FlexArray.Rows.Count - 1 Then Exit For
            If CIntSafty(FlexArray.Item(intRow, 10)) = CIntSafty(FlexArray.Item(intCntRow2, 10)) Then
                If CIntSafty(FlexArray.Item(intCntRow2, 41)) > 50 Then
                    FlexArray.Rows.Remove(intCntRow2)
                    intCntRow2 = intCntRow2 - 1
                End If
            Else
                If CIntSafty(FlexArray.Item(intRow, 10)) <> CIntSafty(FlexArray.Item(intCntRow2, 10)) Then Exit For
            End If
        Next

        ' A mix of several products needs one output row each. The current candidate's MultiDai is
        ' zeroed so the search below moves on to the next one, a row is inserted under intRow, and
        ' intRow, being ByRef, moves onto it.
        If intQRow > 1 Then
            '改段処理はサブルーチン終了時に実行 2012/06/10
            FlexArray2.Item(intInOut, Array2Code.MultiDai) = 0

            FlexArray.Rows.Insert(intRow + 1)
            intRow = intRow + 1
            ' The new row copies columns 0 to 15 and 36 from its parent, then has columns 5 to 9,
            ' 11 and 14 zeroed and columns 45, 46, 47 and 49 copied.
            For intTmp1 = 0 To 15
                FlexArray.SetData(intRow, intTmp1, FlexArray.GetData(intRow - 1, intTmp1))
            Next intTmp1
            FlexArray.SetData(intRow, 36, FlexArray.GetData(intRow - 1, 36))
            ' Column 41 marks continuation rows: a parent at 50 or below gives 51, a continuation
            ' at 51 gives 52, and so on. The removal scan above relies on values above 50.
            intVB = CIntSafty(FlexArray.Item(intRow - 1, 41))

            If intVB > 50 Then
                intVB = intVB + 1
            Else
                intVB = intVB + 51
            End If

            FlexArray.Item(intRow, 41) = intVB

            FlexArray.SetData(intRow, 5, 0)
            FlexArray.SetData(intRow, 6, 0)
            FlexArray.SetData(intRow, 7, 0)
            FlexArray.SetData(intRow, 8, 0)
            FlexArray.SetData(intRow, 9, 0)
            FlexArray.SetData(intRow, 11, 0)
            FlexArray.SetData(intRow, 14, 0)

            FlexArray.Item(intRow, 45) = FlexArray.Item(intRow - 1, 45)
            FlexArray.Item(intRow, 46) = FlexArray.Item(intRow - 1, 46)
            FlexArray.Item(intRow, 47) = FlexArray.Item(intRow - 1, 47)
            FlexArray.Item(intRow, 49) = FlexArray.Item(intRow - 1, 49)

            ' Continuation rows show columns 4 to 15 in cyan; at the first continuation (marker
            ' 51) the parent row is turned blue.
            Dim cs1 As C1.Win.C1FlexGrid.CellStyle = FlexArray.Styles.Add("Cyan")
            cs1.ForeColor = System.Drawing.Color.Cyan
            Dim rg1 As C1.Win.C1FlexGrid.CellRange = FlexArray.GetCellRange(intRow, 4, intRow, 15)
            rg1.Style = cs1
            If intVB = 51 Then
                Dim cs1_2 As C1.Win.C1FlexGrid.CellStyle = FlexArray.Styles.Add("Blue")
                cs1_2.ForeColor = System.Drawing.Color.Blue
                Dim rg1_2 As C1.Win.C1FlexGrid.CellRange = FlexArray.GetCellRange(intRow - 1, 4, intRow - 1, 15)
                rg1_2.Style = cs1_2
            End If


            ' Jumps back to Line120 for the next candidate with a MultiDai count and decrements
            ' intQRow. Example: counts 1 on row 2 and 2 on row 3 give intQRow 2; the first pass
            ' writes row 2 with count 1 and inserts a row, the second writes row 3 with count 2
            ' into the new row, and intQRow 1 then stops further inserts.
            For intCntRow2 = 1 To FlexArray2.Rows.Count - 1
                If CIntSafty(FlexArray2.Item(intCntRow2, Array2Code.MultiDai)) > 0 Then
                    intInOut = intCntRow2
                    intSQ = CIntSafty(FlexArray2.Item(intCntRow2, Array2Code.MultiDai))
                    intQRow = intQRow - 1
                    GoTo Line120
                End If
            Next

        End If
        GoTo ExitHandler2

' Line130 writes the intSw 1 layout: main part in columns 5 to 7 with price in 16, hood in 8 to 10
' with price in 17, switch in 12 to 14 with price in 18, scaled Q values in 20 to 22, type in 19
' and name parts in 30 to 33.
Line130:
        'qst-------------------------------------
        strHinban10 = ""
        Call SetHinmeiTanka(FlexArray2.Item(intInOut, Array2Code.Hinban), dbLngTanka, strHinban10)

        FlexArray.Item(intRow, 5) = strHinban10
        FlexArray.Item(intRow, 6) = FlexArray2.Item(intInOut, Array2Code.Hinban)
        FlexArray.Item(intRow, 7) = intSQ
        FlexArray.Item(intRow, 16) = dbLngTanka
        If Not IsDBNull(FlexArray2.Item(intInOut, Array2Code.HinbanB1)) Then
            strHinban10 = ""
            Call SetHinmeiTanka(FlexArray2.Item(intInOut, Array2Code.HinbanB1), dbLngTanka, strHinban10)
            FlexArray.Item(intRow, 8) = strHinban10
            FlexArray.Item(intRow, 9) = FlexArray2.Item(intInOut, Array2Code.HinbanB1)
            ' The hood count is HDNum times intSQ, multiplied directly without the CIntSafty
            ' conversion used in the intSw -1 path.
            FlexArray.Item(intRow, 10) = FlexArray2.Item(intInOut, Array2Code.FdNum) * intSQ
            FlexArray.Item(intRow, 17) = dbLngTanka
        Else
            FlexArray.Item(intRow, 8) = ""
            FlexArray.Item(intRow, 9) = ""
            FlexArray.Item(intRow, 10) = 0
            FlexArray.Item(intRow, 17) = 0
        End If

        FlexArray.Item(intRow, 12) = ""
        FlexArray.Item(intRow, 13) = ""
        FlexArray.Item(intRow, 14) = 0
        FlexArray.Item(intRow, 18) = 0

        If Not IsDBNull(FlexArray2.Item(intInOut, Array2Code.HinbanB2)) Then
            strHinban10 = ""
            Call SetHinmeiTanka(FlexArray2.Item(intInOut, Array2Code.HinbanB2), dbLngTanka, strHinban10)
            FlexArray.Item(intRow, 12) = strHinban10
            FlexArray.Item(intRow, 13) = FlexArray2.Item(intInOut, Array2Code.HinbanB2)
            FlexArray.Item(intRow, 14) = intSQ
            FlexArray.Item(intRow, 18) = dbLngTanka

            If intFlgSW = 1 Then
                '空調屋の普通単価表のスイッチ数
                FlexArray.Item(intRow, 14) = 0
            End If

            '本体のみを計算
            If intFlgSW = 0 Then
                ' Here SWFlg 1 or 2 zeroes the switch count and 0 or 3 keeps intSQ.
                Select Case KikiBaseFlgNew(0).SWFlg
                    Case 1, 2
                        FlexArray.Item(intRow, 14) = 0
                    Case 0, 3
                        FlexArray.Item(intRow, 14) = intSQ
                End Select
                If Trim(FlexArray.Item(intRow, 13)) = "" Then FlexArray.Item(intRow, 14) = 0

            End If
        End If

        FlexArray.Item(intRow, 20) = 0
        FlexArray.Item(intRow, 21) = 0
        FlexArray.Item(intRow, 22) = 0
        If FlexArray2.Item(intInOut, Array2Code.Q0) > 0 Then
            FlexArray.Item(intRow, 20) = Format(CSngSafty(FlexArray2.Item(intInOut, Array2Code.Q0)) * intSQ, "0.00")
        End If
        If FlexArray2.Item(intInOut, Array2Code.Q) > 0 Then
            FlexArray.Item(intRow, 21) = Format(CSngSafty(FlexArray2.Item(intInOut, Array2Code.Q)) * intSQ, "0.00")
        End If
        If FlexArray2.Item(intInOut, Array2Code.Q1) > 0 Then
            FlexArray.Item(intRow, 22) = Format(CSngSafty(FlexArray2.Item(intInOut, Array2Code.Q1)) * intSQ, "0.00")
        End If

        FlexArray.Item(intRow, 19) = FlexArray2.Item(intInOut, Array2Code.KikiFlg)
        FlexArray.Item(intRow, 30) = FlexArray2.Item(intInOut, Array2Code.HinbanPN)
        FlexArray.Item(intRow, 31) = FlexArray2.Item(intInOut, Array2Code.CRName)
        FlexArray.Item(intRow, 32) = FlexArray2.Item(intInOut, Array2Code.LVMainPN)
        FlexArray.Item(intRow, 33) = FlexArray2.Item(intInOut, Array2Code.KikiFlg_N)

' Normal exit shared by every path that does not leave early with Exit Sub.
ExitHandler2:

        On Error GoTo 0
        Exit Sub
' Error 13 and errors for which ErrMsg returns True switch the handler off and reach Resume Next;
' any other error switches it off and ends the routine.
ErrorHandler:
        If Err.Number = 13 Then
            On Error GoTo 0
            Resume Next
        End If
        If ErrMsg(Err.Number, "SenHinban") = True Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Finds how many units of each candidate in FlexArray2 to combine so that their summed Q
    ''' reaches sngNeedQ, and writes the counts into MultiDai of rows 1 to n. Each candidate may be
    ''' used 0 to 7 times. Among combinations reaching the need it keeps the smallest total Q, or,
    ''' for two candidates when IsKityou_Kabe_New returns 1, the smallest total of whole-number
    ''' prices; ties go to fewer units. Only 1 to 6 candidate rows are searched.
    ''' </summary>
    Private Sub CalcHinban(ByRef sngNeedQ As Single, ByRef FlexArray2 As C1.Win.C1FlexGrid.C1FlexGrid)
        ' intTmp(0) holds the total of the current combination, and intTmp(1) onward hold the best
        ' count per row, with intTmp(1) belonging to row 1.
        Dim intTmp(7) As Single
        Dim intQRow As Integer
        Dim intCRQ As Integer
        Dim intQRow2 As Integer
        Dim intQRow3 As Integer
        Dim intTmp1 As Integer

        Dim intNeedCnt2 As Integer
        Dim sngQ(10) As Single
        Dim intCRQ2(10) As Integer
        Dim intNotchType(10) As Short
        Dim intCrRow As Short
        Dim intQTmp As Integer
        Dim intCrQtmp1 As Integer
        Dim intQRow1 As Short


        Dim i As Integer
        Dim j As Integer
        Dim m As Integer
        Dim n As Integer
        Dim p As Integer
        Dim q As Integer
        Dim dblKRow(10) As Single

        Dim intSwResult As Integer
        Dim intkikiType As Short

        intQRow1 = 0

        For intTmp1 = 0 To 7 '品番分配列を初期化
            intTmp(intTmp1) = 0
        Next intTmp1

        ' The best total starts far above any reachable total, so the first qualifying combination
        ' is always accepted.
        intQTmp = 1000000 '最小要求数を設定

        intCrRow = FlexArray2.Rows.Count - 1

        ' Row 1's KikiFlg already holds the derived type written by SenHinbanAutoNew; both Select
        ' branches below read the same Q column.
        intkikiType = FlexArray2.Item(1, Array2Code.KikiFlg)

        ' IsKityou_Kabe_New on the first candidate's KikiFlg_N decides whether the two-candidate
        ' case compares prices; intQRow1 is later reused as a loop counter in cases 4 and 5.
        intSwResult = GetKikiFlg_N(FlexArray2.Item(1, Array2Code.Hinban))
        intQRow1 = IsKityou_Kabe_New(intSwResult)

        For intQRow = 1 To FlexArray2.Rows.Count - 1

            Select Case intkikiType
                Case 1, 2, 13, 21 To 26
                    sngQ(intQRow - 1) = FlexArray2.Item(intQRow, Array2Code.Q)
                Case Else
                    sngQ(intQRow - 1) = FlexArray2.Item(intQRow, Array2Code.Q)
            End Select

            ' Each candidate may appear at most 7 times; dblKRow is the loop bound per row.
            dblKRow(intQRow - 1) = 7 '一品番の最大同時隔取り数を設定　実測
            ' Per-unit price from the Tanka column, replaced by GetTanka on the Hinban when the
            ' price mode is on.
            intCRQ2(intQRow - 1) = FlexArray2.Item(intQRow, Array2Code.Tanka)

            If intQRow1 = 1 Then
                intCRQ2(intQRow - 1) = GetTanka(FlexArray2.Item(intQRow, Array2Code.Hinban))
            End If

        Next

        ' Each case nests one loop per candidate, innermost over row 1, which has the smallest Q
        ' after the caller's ascending sort. The innermost loop stops at the first count that
        ' reaches the need, since larger counts only add Q.
        Select Case intCrRow
            Case 1 '1種類の品番構成
                intQRow = 0
                ' Single candidate: sngQ(1) is 0 and intQRow stays 0, so this finds the smallest
                ' count of row 1 reaching the need. Example: Q 2.5 and need 6 give 0, 2.5, 5, then
                ' 7.5 at count 3, so MultiDai becomes 3. If even 7 units fall short, the count
                ' stays 0.
                For intCRQ = 0 To dblKRow(0)
                    If sngQ(1) * intQRow + sngQ(0) * intCRQ >= sngNeedQ Then
                        intTmp(0) = sngQ(1) * intQRow + sngQ(0) * intCRQ
                        If intQTmp >= intTmp(0) Then
                            If intQTmp = intTmp(0) Then
                                '2012/00/03 追加 同じはＣＲを小さい方にする
                                If intTmp(1) + intTmp(2) > intCRQ + intQRow Then
                                    intQTmp = intTmp(0)
                                    intTmp(1) = intCRQ
                                    intTmp(2) = intQRow
                                End If
                            Else
                                intQTmp = intTmp(0)
                                intTmp(1) = intCRQ
                                intTmp(2) = intQRow
                            End If
                        End If
                        Exit For
                    End If
                Next

            Case 2

                ' Price mode: totals are whole-number prices times counts and the best starts at
                ' 10,000,000, while the need test still uses Q.
                If intQRow1 = 1 Then
                    intCrQtmp1 = 10000000 '最小要求数を設定
                    For intQRow = 0 To dblKRow(1) '隔Ｑから品番＆段数を計算
                        For intCRQ = 0 To dblKRow(0)
                            If sngQ(1) * intQRow + sngQ(0) * intCRQ >= sngNeedQ Then
                                intTmp(0) = Int(intCRQ2(1)) * intQRow + Int(intCRQ2(0)) * intCRQ
                                If intCrQtmp1 >= intTmp(0) Then
                                    If intCrQtmp1 = intTmp(0) Then
                                        '2012/00/03 追加 同じはＣＲを小さい方にする
                                        If intTmp(1) + intTmp(2) > intCRQ + intQRow Then
                                            intCrQtmp1 = intTmp(0)
                                            intTmp(1) = intCRQ
                                            intTmp(2) = intQRow
                                        End If
                                    Else
                                        intCrQtmp1 = intTmp(0)
                                        intTmp(1) = intCRQ
                                        intTmp(2) = intQRow
                                    End If
                                End If
                                Exit For
                            End If
                        Next
                    Next

                Else

                    ' Q mode example: Q 3 for row 1 and 5 for row 2 with need 8. A row-2 count of
                    ' 0 needs 3 of row 1 (total 9), count 1 needs 1 (total 8), count 2 needs 0
                    ' (total 10). The best is 8, so rows 1 and 2 each get MultiDai 1.
                    For intQRow = 0 To dblKRow(1) '隔Ｑから品番＆段数を計算
                        For intCRQ = 0 To dblKRow(0)
                            If sngQ(1) * intQRow + sngQ(0) * intCRQ >= sngNeedQ Then
                                intTmp(0) = sngQ(1) * intQRow + sngQ(0) * intCRQ
                                If intQTmp >= intTmp(0) Then
                                    If intQTmp = intTmp(0) Then
                                        '2012/00/03 追加 同じはＣＲを小さい方にする
                                        If intTmp(1) + intTmp(2) > intCRQ + intQRow Then
                                            intQTmp = intTmp(0)
                                            intTmp(1) = intCRQ
                                            intTmp(2) = intQRow
                                        End If
                                    Else
                                        intQTmp = intTmp(0)
                                        intTmp(1) = intCRQ
                                        intTmp(2) = intQRow
                                    End If
                                End If
                                Exit For
                            End If
                        Next
                    Next
                End If
            Case 5 '5種類の品番構成
                For intQRow = 0 To dblKRow(4)
                    For intQRow1 = 0 To dblKRow(3)
                        For intQRow2 = 0 To dblKRow(2)
                            For intQRow3 = 0 To dblKRow(1)
                                For intCRQ = 0 To dblKRow(0)
                                    ' Five candidates: intCRQ, intQRow3, intQRow2, intQRow1 and
                                    ' intQRow are the counts of rows 1 to 5, stored in intTmp(1)
                                    ' to intTmp(5).
                                    If sngQ(4) * intQRow + sngQ(3) * intQRow1 + sngQ(2) * intQRow2 + sngQ(1) * intQRow3 + sngQ(0) * intCRQ >= sngNeedQ Then
                                        intTmp(0) = sngQ(4) * intQRow + sngQ(3) * intQRow1 + sngQ(2) * intQRow2 + sngQ(1) * intQRow3 + sngQ(0) * intCRQ
                                        If intQTmp >= intTmp(0) Then
                                            If intQTmp = intTmp(0) Then
                                                '2012/00/03 追加 同じはＣＲを小さい方にする
                                                If intTmp(1) + intTmp(2) + intTmp(3) + intTmp(4) + intTmp(5) > intCRQ + intQRow3 + intQRow2 + intQRow1 + intQRow Then
                                                    intQTmp = intTmp(0)
                                                    intTmp(1) = intCRQ
                                                    intTmp(2) = intQRow3
                                                    intTmp(3) = intQRow2
                                                    intTmp(4) = intQRow1
                                                    intTmp(5) = intQRow
                                                End If
                                            Else
                                                intQTmp = intTmp(0)
                                                intTmp(1) = intCRQ
                                                intTmp(2) = intQRow3
                                                intTmp(3) = intQRow2
                                                intTmp(4) = intQRow1
                                                intTmp(5) = intQRow
                                            End If
                                        End If
                                        Exit For
                                    End If
                                Next
                            Next
                        Next
                    Next
                Next

            Case 4 '4種類の品番構成
                For intQRow = 0 To dblKRow(3)
                    For intQRow1 = 0 To dblKRow(2)
                        For intQRow2 = 0 To dblKRow(1)
                            For intQRow3 = 0 To dblKRow(0)
                                ' Four candidates under the same rule; intQRow3 counts row 1 and
                                ' intQRow counts row 4.
                                If sngQ(3) * intQRow + sngQ(2) * intQRow1 + sngQ(1) * intQRow2 + sngQ(0) * intQRow3 >= sngNeedQ Then
                                    intTmp(0) = sngQ(3) * intQRow + sngQ(2) * intQRow1 + sngQ(1) * intQRow2 + sngQ(0) * intQRow3
                                    If intQTmp >= intTmp(0) Then
                                        If intQTmp = intTmp(0) Then
                                            '2012/00/03 追加 同じはＣＲを小さい方にする
                                            If intTmp(1) + intTmp(2) + intTmp(3) + intTmp(4) > intQRow3 + intQRow2 + intQRow1 + intQRow Then
                                                intQTmp = intTmp(0)
                                                intTmp(1) = intQRow3
                                                intTmp(2) = intQRow2
                                                intTmp(3) = intQRow1
                                                intTmp(4) = intQRow
                                            End If
                                        Else
                                            intQTmp = intTmp(0)
                                            intTmp(1) = intQRow3
                                            intTmp(2) = intQRow2
                                            intTmp(3) = intQRow1
                                            intTmp(4) = intQRow
                                        End If
                                    End If
                                    Exit For
                                End If
                            Next
                        Next
                    Next
                Next
            Case 3 '3種類の品番構成
                ' Three candidates; the row-1 bound is copied to intNeedCnt2 and equals 7 like the
                ' others.
                intNeedCnt2 = dblKRow(0)
                For intQRow = 0 To dblKRow(2)
                    For intQRow1 = 0 To dblKRow(1)
                        For intQRow3 = 0 To intNeedCnt2
                            If sngQ(2) * intQRow + sngQ(1) * intQRow1 + sngQ(0) * intQRow3 >= sngNeedQ Then
                                intTmp(0) = sngQ(2) * intQRow + sngQ(1) * intQRow1 + sngQ(0) * intQRow3
                                If intQTmp >= intTmp(0) Then
                                    If intQTmp = intTmp(0) Then
                                        '2012/00/03 追加 同じはＣＲを小さい方にする
                                        If intTmp(1) + intTmp(2) + intTmp(3) > intQRow3 + intQRow1 + intQRow Then
                                            intQTmp = intTmp(0)
                                            intTmp(1) = intQRow3
                                            intTmp(2) = intQRow1
                                            intTmp(3) = intQRow
                                        End If
                                    Else
                                        intQTmp = intTmp(0)
                                        intTmp(1) = intQRow3
                                        intTmp(2) = intQRow1
                                        intTmp(3) = intQRow
                                    End If
                                End If
                                Exit For
                            End If
                        Next
                    Next
                Next
            Case 6 '6種類の品番構成

                For i = 0 To dblKRow(5)
                    For j = 0 To dblKRow(4)
                        For m = 0 To dblKRow(3)
                            For n = 0 To dblKRow(2)
                                For p = 0 To dblKRow(1)
                                    For q = 0 To dblKRow(0)
                                        ' Six candidates: q, p, n, m, j and i are the counts of
                                        ' rows 1 to 6, stored in intTmp(1) to intTmp(6). At most 8
                                        ' to the sixth power combinations are visited, fewer with
                                        ' the inner-loop exits.
                                        If sngQ(5) * i + sngQ(4) * j + sngQ(3) * m + sngQ(2) * n + sngQ(1) * p + sngQ(0) * q >= sngNeedQ Then
                                            intTmp(0) = sngQ(5) * i + sngQ(4) * j + sngQ(3) * m + sngQ(2) * n + sngQ(1) * p + sngQ(0) * q
                                            If intQTmp >= intTmp(0) Then
                                                If intQTmp = intTmp(0) Then
                                                    '2012/00/03 追加 同じはＣＲを小さい方にする
                                                    If intTmp(1) + intTmp(2) + intTmp(3) + intTmp(4) + intTmp(5) + intTmp(6) > q + p + n + m + j + i Then
                                                        intQTmp = intTmp(0)
                                                        intTmp(1) = q
                                                        intTmp(2) = p
                                                        intTmp(3) = n
                                                        intTmp(4) = m
                                                        intTmp(5) = j
                                                        intTmp(6) = i
                                                    End If
                                                Else
                                                    intQTmp = intTmp(0)
                                                    intTmp(1) = q
                                                    intTmp(2) = p
                                                    intTmp(3) = n
                                                    intTmp(4) = m
                                                    intTmp(5) = j
                                                    intTmp(6) = i
                                                End If
                                            End If
                                            Exit For
                                        End If
                                    Next
                                Next
                            Next
                        Next
                    Next
                Next
        End Select

        ' Writes the chosen counts back; rows not in the best mix get 0, which SenHinbanAutoNew
        ' treats as unused.
        For intQRow = 1 To intCrRow
            FlexArray2.Item(intQRow, Array2Code.MultiDai) = intTmp(intQRow)
        Next intQRow

    End Sub

    ''' <summary>
    ''' Returns the first tbl_Hood code (Hinban_H) that matches a duct size, material, shape, use,
    ''' louver, net, colour and wind class and passes the FD, VB and zeta checks, or an empty
    ''' string. The wind filter tests a column whose name is read from tblHinGroupName_ACHRate for
    ''' the current plan group; with no name there is no lookup. It reuses gcmdMst, gdbRDMst and
    ''' gdbRDMstHinAuto, so callers must not have those readers open, and it closes each reader it
    ''' opens before returning.
    ''' </summary>
    Public Function getHoodHinban_Color(ByVal intDuct As Short, ByVal intZai As Short, ByVal intShape As Short, ByVal intUse As Short, ByVal intWind As Short, ByVal intGarari As Short, ByVal intAmi As Short, ByVal intFD As Short, ByVal intVB As Short, ByVal strIro As String, ByVal intkikitype As Short) As String
        Dim strHinban10 As String
        Dim strHinban7 As String
        Dim strHoodFlg As String

        Dim intBkFlgOk As Short
        Dim intZaiFlg As Short
        Dim intShapeFlg As Short
        Dim intUseFlg As Short
        Dim intFDFlg As Short
        Dim intVBFlg As Short

        Dim intData2 As Short

        strHinban10 = ""
        strHinban7 = ""
        strHoodFlg = ""
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        ' When several rows exist, the last one read supplies HoodFlg, which is trimmed and used
        ' as a column name in the SQL below.
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " order by GroupNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        If gdbRDMstHinAuto.HasRows = False Then
            strHoodFlg = ""
        Else
            Do While gdbRDMstHinAuto.Read
                strHoodFlg = Trim(gdbRDMstHinAuto.Item("HoodFlg").ToString)
            Loop
        End If
        gdbRDMstHinAuto.Close()

        If strHoodFlg = "" Then
            getHoodHinban_Color = strHinban10
            Exit Function
        End If

        intZaiFlg = 0
        intShapeFlg = 0
        intUseFlg = 0


        intFDFlg = 0
        intVBFlg = 0
        gcmdMst.Parameters.Clear()
        ' Numbers are concatenated into the query and colour is bound as a positional parameter;
        ' the parameters were cleared first, so only @Iro is bound.
        gcmdMst.CommandText = "select * from tbl_Hood WHERE duct=" & intDuct

        ' Codes above 90 are reduced by 90, so material 93 becomes Zaisitu=3. Shape is reduced as
        ' well, but only when the material is above 90, so shape 94 with material 93 becomes
        ' Keijyou=4. A value of -1 drops the filter.
        If intZai <> -1 Then
            If intZai > 90 Then
                gcmdMst.CommandText = gcmdMst.CommandText & " AND Zaisitu=" & intZai - 90
            Else
                gcmdMst.CommandText = gcmdMst.CommandText & " AND Zaisitu=" & intZai
            End If
        End If
        If intShape <> -1 Then
            If intZai > 90 Then
                gcmdMst.CommandText = gcmdMst.CommandText & " AND Keijyou=" & intShape - 90
            Else
                gcmdMst.CommandText = gcmdMst.CommandText & " AND Keijyou=" & intShape
            End If
        End If
        ' Use is not filtered for -1 or 999.
        If intUse <> -1 And intUse <> 999 Then
            gcmdMst.CommandText = gcmdMst.CommandText & " AND Youto=" & intUse
        End If
        ' Louver and net: 1 requires the accessory, and any other value except -1 excludes rows
        ' that have it.
        If intGarari <> -1 Then
            If intGarari = 1 Then
                gcmdMst.CommandText = gcmdMst.CommandText & " AND Fuzoku_Garari=" & intGarari
            Else
                gcmdMst.CommandText = gcmdMst.CommandText & " AND Fuzoku_Garari<>1"
            End If
        End If
        If intAmi <> -1 Then
            If intAmi = 1 Then
                gcmdMst.CommandText = gcmdMst.CommandText & " AND Fuzoku_Musiami=" & intAmi
            Else
                gcmdMst.CommandText = gcmdMst.CommandText & " AND Fuzoku_Musiami<>1"
            End If
        End If
        gcmdMst.CommandText = gcmdMst.CommandText & " AND Iro=?"
        gcmdMst.Parameters.AddWithValue("@Iro", If(strIro, ""))
        ' mintNowBase_HinbanSw and intWind decide which values of the HoodFlg column qualify:
        ' switch 0 allows 1, 2, 4, 5 for wind 0, then 1, 3, 4, 6 for wind 1 and 1, 4 for wind 2;
        ' switch 1 allows 1, 2, 7, 8, then 1, 3, 7, 9 and 1, 7. Any other switch or wind value
        ' adds no such filter.
        Select Case mintNowBase_HinbanSw
            Case 0
                Select Case intWind
                    Case 0
                        gcmdMst.CommandText = gcmdMst.CommandText & " AND (" & strHoodFlg & "=1"
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=2 "
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=4 "
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=5 )"
                    Case 1
                        gcmdMst.CommandText = gcmdMst.CommandText & " AND (" & strHoodFlg & "=1"
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=3 "
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=4 "
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=6 )"
                    Case 2
                        gcmdMst.CommandText = gcmdMst.CommandText & " AND (" & strHoodFlg & "=1"
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=4 )"
                End Select
                '２０段以下 2012/06/11
            Case 1
                Select Case intWind
                    Case 0
                        gcmdMst.CommandText = gcmdMst.CommandText & " AND (" & strHoodFlg & "=1"
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=2 "
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=7 "
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=8 )"
                    Case 1
                        gcmdMst.CommandText = gcmdMst.CommandText & " AND (" & strHoodFlg & "=1"
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=3 "
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=7 "
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=9 )"
                    Case 2
                        gcmdMst.CommandText = gcmdMst.CommandText & " AND (" & strHoodFlg & "=1"
                        gcmdMst.CommandText = gcmdMst.CommandText & " or " & strHoodFlg & "=7 )"
                End Select
        End Select
        ' Ordering by Hinban_H makes the returned code the lowest qualifying one.
        gcmdMst.CommandText = gcmdMst.CommandText & " ORDER BY Hinban_H"


        gdbRDMst = gcmdMst.ExecuteReader()
        If gdbRDMst.HasRows = True Then

            Do While gdbRDMst.Read
                ' From here on, an error in a row's checks continues with the next statement
                ' instead of leaving the function.
                On Error Resume Next

                intBkFlgOk = 0

                ' FD check: FD 0 needs Fuzoku_FD 0; otherwise type 8 needs 2 and every other type
                ' needs 1. Only this check can mark the row as acceptable; the later checks can
                ' only reject it.
                If intFD = 0 Then
                    If CIntSafty(gdbRDMst.Item("Fuzoku_FD").ToString) = 0 Then
                        intBkFlgOk = 1
                    End If
                Else
                    If intkikitype = 8 Then
                        Debug.Print(intFD)
                        If CIntSafty(gdbRDMst.Item("Fuzoku_FD").ToString) = 2 Then
                            intBkFlgOk = 1
                        End If
                    Else
                        If CIntSafty(gdbRDMst.Item("Fuzoku_FD").ToString) = 1 Then
                            intBkFlgOk = 1
                        End If
                    End If
                End If
                ' VB check: a wanted 0 accepts 0 or 3, and 1 accepts 1 or 3; 2 accepts 2 or 3 only
                ' when frmMain.mintOtherFD_Disp is 1 and any VB otherwise. Other wanted values
                ' skip the check.
                intData2 = CIntSafty(gdbRDMst.Item("VB").ToString)
                Select Case intVB
                    Case 0
                        If intData2 <> 0 And intData2 <> 3 Then
                            intBkFlgOk = 0
                        End If
                    Case 1
                        If intData2 <> 1 And intData2 <> 3 Then
                            intBkFlgOk = 0
                        End If
                    Case 2
                        If frmMain.mintOtherFD_Disp = 1 Then
                            If intData2 <> 2 And intData2 <> 3 Then
                                intBkFlgOk = 0
                            End If
                        Else
                            '名称替 VB不要 2012/08/28
                        End If
                End Select

                ' When both material and shape are above 90, both zeta columns must read 999.
                If intZai > 90 And intShape > 90 Then
                    'kenn=999
                    If CIntSafty(gdbRDMst.Item("zetaEA").ToString) <> 999 Or CIntSafty(gdbRDMst.Item("zetaOA").ToString) <> 999 Then
                        intBkFlgOk = 0
                    End If
                End If

                ' The first acceptable row wins, and its trimmed Hinban_H is the result.
                If intBkFlgOk = 1 Then
                    strHinban7 = Trim(gdbRDMst.Item("Hinban_H").ToString)
                    Exit Do
                End If
            Loop
        End If
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()

        strHinban10 = strHinban7

        getHoodHinban_Color = strHinban10

    End Function


    ''' <summary>
    ''' Column indexes of the FlexArray2 work grid; 0 to 21 match the 22 columns set in
    ''' SenHinbanAutoNew, so adding a member needs a wider grid.
    ''' </summary>
    Enum Array2Code
        Hinban = 0
        HinName = 1
        ''' <summary>
        ''' Per-unit price, read by CalcHinban in price mode.
        ''' </summary>
        Tanka = 2
        ''' <summary>
        ''' Holds the derived type after the candidate loop, not the raw code.
        ''' </summary>
        KikiFlg = 3
        Kokei = 4

        ColorCode = 5

        FDSw = 6
        FDType = 7
        FdNum = 8

        ''' <summary>
        ''' Switch part code, taken from SWHinban or SWCHinban.
        ''' </summary>
        HinbanB2 = 9
        ''' <summary>
        ''' Hood code from getHoodHinban_Color or the tblHinHood fallback.
        ''' </summary>
        HinbanB1 = 10
        Q0 = 11
        Q = 12
        Q1 = 13
        Pow = 14
        ''' <summary>
        ''' 1-based notch position, 0 when no notch applies.
        ''' </summary>
        SelectNotch = 15
        NotchType = 16
        ''' <summary>
        ''' Unit count chosen by CalcHinban; SenHinbanAutoNew zeroes it once the row has been
        ''' written.
        ''' </summary>
        MultiDai = 17

        HinbanPN = 18
        CRName = 19
        LVMainPN = 20
        KikiFlg_N = 21

    End Enum
End Module
