' Prints one entry of D_C1(intCnt) as a block of lines, using fields already set in P_D and P_D2.
' Each text goes to PrintData while gXls_Col and gXls_Row name its sheet cell. The block runs from
' the system and room names and the main line, through set components and spec lines, then option
' lines with page breaks and specials whose duct lengths come from the database, to an optional
' ruled subtotal. It can also write CSV lines to mFnOut and raise counts in tblVAData. The shared
' counters gintLineCnt, gintXls_P, glngS_num and gcurS_kei_T carry position and totals into the
' next call.
Partial Module basPrint

    Public Function Kiki_E_Print(ByRef intCnt As Short) As Boolean

        ' rowCnt counts the lines this entry uses below gintLineCnt. Every component, spec, option
        ' and special line raises it before printing. Its final value is added to gintLineCnt, so
        ' the next call starts below this block.
        Dim rowCnt As Short
        Dim intPrn_Min As Short
        Dim intPrn_P As Short
        Dim str1 As String = ""
        Dim str2 As String = ""
        Dim i As Short
        Dim i1 As Short

        ' lngDai is local, so it starts at 0 on each call. It collects the main amount and every
        ' counted option amount, and it decides whether the subtotal line appears and what that
        ' line shows.
        Dim lngDai As Integer
        ' blnPrintFlag 0 means the subtotal line is ruled and printed; 1 means the block ends
        ' without it.
        Dim blnPrintFlag As Short
        Dim t As Integer
        Dim strXXX As String = ""
        Dim strCSVin As String = ""
        Dim strRoomShizai As String = ""
        ' intSwitch becomes 2 only when there are no options but BetuSw lists specials. The option
        ' loop is then jumped over, so only the specials print.
        Dim intSwitch As Short
        Dim RoomName As String
        Dim intPrn_S As Short
        Dim GrilleCnt As Short = 0 ' 20090916
        Dim strSeisanKbn As String
        Dim strHinbanSeisan As String
        Dim strHinbanTanka As String
        Dim strHinbanFlg As String
        Dim strHinbanGrp As String
        Dim moji As Short
        Dim kisyu_no As Short
        Dim kisyu_fg As Boolean
        ' intKikiType 1 marks an entry above RoomID 500 that has no name, or one turned into
        ' 'その他部材'. It later stops the component and spec lines for that entry.
        Dim intKikiType As Short
        Dim intDaisu As Short
        Dim blnCom_Flg As Boolean
        Dim strHinban_VA As String
        Dim intDcnt As Short
        Dim intRecWork As Short
        Dim intKouseiCnt As Short
        Dim buff As String
        Dim intDiaS As Integer
        Dim strDiaS As String
        Dim intVA_D As Integer
        Dim intVA_K As Integer
        Dim buzai As Short
        Dim strVA_Hin As String
        Dim strVA_Kbn As String
        Dim cmd As OleDb.OleDbCommand
        Dim rs As OleDb.OleDbDataReader

        ' Runtime errors from here on go to Kiki_E_Print_err. That handler either retries the
        ' failing statement, resumes after it, or leaves the function returning False.
        On Error GoTo Kiki_E_Print_err

        ' Start line of this entry. It is used as the top of the vertical rules drawn with the
        ' subtotal.
        gintXls_S = gintLineCnt

        ' Buff_Cls is called on str1 and str2 before each new field, and each text below is then
        ' built again from the entry fields.
        Call Buff_Cls(str1, str2)

        ' 用途
        str1 = Trim(P_D.Keitou)
        ' The system name takes column 1 of the entry's first line. The room name uses the one or
        ' two lines below it.
        gXls_Col = 1
        gXls_Row = gintLineCnt + gintXls_P
        Call PrintData(Pz.X(0), Pz.Y(gintLineCnt), str1)

        ' 室名称
        Call Buff_Cls(str1, str2)
        '**** 2012/03/21 文字列の改行を取り除く ***************************
        RoomName = Trim(D_C1(intCnt).RoomName)
        ' Line breaks are removed and written back into D_C1, so the split below and later
        ' empty-name checks see the same text.
        D_C1(intCnt).RoomName = RoomName.Replace(vbCr, "").Replace(vbLf, "")
        '**** 2012/03/21 文字列の改行を取り除く ***************************

        Call KanjiChk_half(D_C1(intCnt).RoomName, 16, 2)

        ' Only tblKanjiString(0) and (1) are printed, so text beyond two pieces does not appear.
        str1 = Trim(tblKanjiString(0))
        gXls_Col = 1
        gXls_Row = gintLineCnt + 1 + gintXls_P
        Call PrintData(Pz.X(0), Pz.Y(gintLineCnt + 1), str1)
        ' gintRoomLineCnt counts column-A lines used by the name block. KyokusyoPrn and KeitouNo
        ' go below it, and at the end it sets the minimum height of the entry.
        gintRoomLineCnt = 1 '<<1行目はOK
        ' A second piece goes to gintLineCnt + 2 and raises gintRoomLineCnt to 2, which pushes
        ' KyokusyoPrn and KeitouNo one line lower.
        If Trim(tblKanjiString(1)) <> "" Then
            str1 = Trim(tblKanjiString(1))
            gXls_Col = 1
            gXls_Row = gintLineCnt + 2 + gintXls_P
            Call PrintData(Pz.X(0), Pz.Y(gintLineCnt + 2), str1)
            gintRoomLineCnt = 2
        Else
            ' With no second piece, an empty text is still sent to the third line and
            ' gintRoomLineCnt stays at 1.
            str1 = ""
            gXls_Col = 1
            gXls_Row = gintLineCnt + 2 + gintXls_P
            Call PrintData(Pz.X(0), Pz.Y(gintLineCnt + 2), str1)
        End If

        ' The bracketed text goes on the line right after the name lines in use. With a one-line
        ' name it lands on gintLineCnt + 2, the line that just received the empty text.
        If Trim(P_D.KyokusyoPrn) <> "" Then
            Call Buff_Cls(str1, str2)
            str1 = "(" & P_D.KyokusyoPrn & ")"
            gXls_Col = 1
            gXls_Row = gintLineCnt + gintRoomLineCnt + 1 + gintXls_P
            Call PrintData(Pz.X(0), Pz.Y(gintLineCnt + gintRoomLineCnt + 1), str1)
            ' Example: a two-line name plus KyokusyoPrn gives 3, so KeitouNo prints at gintLineCnt
            ' + 4.
            gintRoomLineCnt = gintRoomLineCnt + 1
        End If

        ' ---2015/09/11 系統Noを追加 --- START 
        If Trim(P_D.KeitouNo) <> "" Then
            Call Buff_Cls(str1, str2)
            ' KeitouNo follows whatever the name block has used so far. Example: one name line and
            ' no KyokusyoPrn put it at gintLineCnt + 2, and gintRoomLineCnt becomes 2.
            str1 = "" & P_D.KeitouNo
            gXls_Col = 1
            gXls_Row = gintLineCnt + gintRoomLineCnt + 1 + gintXls_P
            Call PrintData(Pz.X(0), Pz.Y(gintLineCnt + gintRoomLineCnt + 1), str1)
            gintRoomLineCnt = gintRoomLineCnt + 1 '<<系統Noを１行と
        End If
        ' ---2015/09/11 系統Noを追加 --- E N D  

        '******************** 機器表スルーは空白  2010/03/29
        intPrn_S = 0
        ' GetNoHinban decides blanking: 1 or 2 blanks the part number, and 1 or 3 blanks the
        ' quantity. It is recomputed for each option row.
        intPrn_S = GetNoHinban(D_C1(intCnt).Hinban)

        intKikiType = 0
        kisyu_fg = False

        ' RoomID 400 through 499 sets kisyu_fg, which forces the bracketed model form in column 2
        ' even when the entry has a name.
        If D_C1(intCnt).RoomID >= 400 And D_C1(intCnt).RoomID < 500 Then
            kisyu_fg = True
        End If
        '<<同室別で、室名称がないとき
        Call Buff_Cls(str1, str2)

        ' Above RoomID 300, column 2 shows D_C1's part number padded to 16 when the entry is named
        ' and outside 400–499; otherwise it shows the model in square brackets. RoomID 300 and
        ' below use P_D.Hinban instead.
        If D_C1(intCnt).RoomID > 300 Then
            If Trim(D_C1(intCnt).RoomName) <> "" And kisyu_fg = False Then
                str1 = LRString(0, 16, " ", D_C1(intCnt).Hinban)
            Else
                str1 = "[" & Trim(D_C1(intCnt).keisiki) & "]"
            End If

            ' Above 500, a non-blank part number replaces the bracket form, and when both part
            ' number and model are blank column 2 is empty. Example: a blank Hinban with keisiki
            ' 'ABC' keeps '[ABC]'.
            If D_C1(intCnt).RoomID > 500 Then
                If Trim(D_C1(intCnt).Hinban) <> "" Then
                    str1 = LRString(0, 16, " ", D_C1(intCnt).Hinban)
                Else
                    If Trim(D_C1(intCnt).keisiki) = "" Then
                        str1 = ""
                    End If
                End If
                If Trim(D_C1(intCnt).RoomName) = "" Then
                    intKikiType = 1
                End If
            End If

            If D_C1(intCnt).RoomID > 500 Then
                ' For "その他部材" matched through keisiki, D_C1's Hinban is overwritten with
                ' P_D.Hinban. Later lookups on this entry use the new value.
                If Trim(P_D.Hinban) <> Trim(D_C1(intCnt).Hinban) Then
                    ' This case applies only when P_D.Hinban differs from D_C1's part number but
                    ' equals its model, and that shared text is 'その他部材'. It then prints as
                    ' '[その他部材]' and is not blanked, because intPrn_S is reset to 0.
                    If Trim(P_D.Hinban) = Trim(D_C1(intCnt).keisiki) Then
                        If Trim(P_D.Hinban) = "その他部材" Then
                            intPrn_S = 0
                            str1 = "[" & Trim(D_C1(intCnt).keisiki) & "]"
                            D_C1(intCnt).Hinban = P_D.Hinban
                            intKikiType = 1
                        End If
                    End If
                End If
            End If
            If mintFormPtn = 1 Then  '韓国はシートが別
                ' In this form, entries above 300 keep their own line only for RoomID 460, which
                ' gets a fixed label. All others go straight to options and specials.
                If D_C1(intCnt).RoomID = 460 Then
                    str1 = "[ダクト用部材]"
                Else
                    ' The line is taken back before skipping. rowCnt is raised before each option
                    ' row is printed, so the first option then lands on the line this entry
                    ' started on.
                    gintLineCnt = gintLineCnt - 1
                    GoTo DataNext2
                End If
            End If
        Else
            ' RoomID 200, and entries whose part flag makes IsSizen_YHood return 1, get no main
            ' line at all. As in the cases above, the line is taken back first.
            If D_C1(intCnt).RoomID = 200 Then
                gintLineCnt = gintLineCnt - 1
                GoTo DataNext2
            End If

            If IsSizen_YHood(GetKikiFlg_N(P_D.Hinban)) = 1 Then
                gintLineCnt = gintLineCnt - 1
                GoTo DataNext2
            End If

            ' For RoomID 300 and below, the printed part number comes from P_D.Hinban padded to
            ' 16, while the price flags further down still use D_C1's part number.
            strXXX = P_D.Hinban
            str1 = LRString(0, 16, " ", strXXX) '20130930
        End If

        ' Keeps column-B text before blanking, including padding or brackets. The set checks,
        ' Get_Kousei, CSV and VA tallies all use it.
        strRoomShizai = str1 ' 400,1000で使う
        If intPrn_S = 1 Or intPrn_S = 2 Then
            str1 = " "
        End If
        gXls_Col = 2
        gXls_Row = gintLineCnt + gintXls_P
        Call PrintData(Pz.X(6), Pz.Y(gintLineCnt), str1)

        '<<V11.16.25 A0X 前面化粧カバー追加  2008/10/08
        If D_C1(intCnt).RoomID = 311 Then
            ' Turning off shrink-to-fit affects only the column B cell of the current sheet row,
            ' after its text has been written.
            xlsSheet.Range("B" & CStr(gXls_Row)).ShrinkToFit = False
        End If

        Call Buff_Cls(str1, str2)
        ' The model is padded to 40 and written only when it is not all blank, so a blank model
        ' leaves column 3 of this line untouched.
        str1 = LRString(0, 40, " ", P_D.keisiki)
        gXls_Col = 3
        gXls_Row = gintLineCnt + gintXls_P

        If Trim(str1) = "" Then
        Else
            Call PrintData(Pz.X(7), Pz.Y(gintLineCnt), str1)
        End If

        Call Buff_Cls(str1, str2)

        ' The quantity text is blanked to one space when intPrn_S is 1 or 3. The sum into
        ' glngS_num below reads P_D.dai directly, so blanking never changes the count.
        str1 = P_D.dai
        If intPrn_S = 1 Or intPrn_S = 3 Then
            str1 = " "
        End If
        gXls_Col = 7
        gXls_Row = gintLineCnt + gintXls_P
        '*** 他DLLとの言語依存解消のため条件判定を置き換え ***
        If gintPrnSw = 2 Then
            ' &H63S is 99, the same column value used for the continuation header at 674, and it
            ' is set when the quantity is zero.
            If CIntSafty(str1) = 0 Then gXls_Col = &H63S
        Else
            If CIntSafty(str1) = 0 Then gXls_Col = &H63S
        End If


        ' Val gives 0 for non-numeric text, so such quantities are not printed. They still count
        ' as 0 in glngS_num.
        If Val(P_D.dai) <> 0 Then
            Call PrintData(Pz.X(2), Pz.Y(gintLineCnt), str1)
        End If

        ' glngS_num accumulates the quantity whether or not it was printed.
        glngS_num = glngS_num + CIntSafty(P_D.dai)

        '  単価
        strSeisanKbn = ""
        strHinbanSeisan = ""
        strHinbanTanka = ""
        strHinbanFlg = ""
        ' Price flags are looked up by D_C1's part number, which the 'その他部材' case above may have
        ' replaced.
        strHinbanGrp = D_C1(intCnt).Hinban
        '字形成品 2014/08
        strSeisanKbn = getSeisanKbn(strHinbanGrp, 0)
        strHinbanSeisan = strSeisanKbn
        '生産区分☆ワーニング表示
        moji = 0
        ' When the switch is on and GetTanka_Kigou returns 1, a space and a black star (ChrW 9733)
        ' follow the production class. Example: class 'A' becomes 'A ★', and an empty class
        ' becomes ' ★'.
        If gintRevision_CommentSW = 1 Then
            moji = GetTanka_Kigou(strHinbanGrp)
            If moji = 1 Then
                strHinbanSeisan = strHinbanSeisan & " " & ChrW(9733) '2014/08
            End If
        End If
        ' A non-empty getSeparately result takes over the price columns: the unit price becomes a
        ' blank, and the amount column shows the flag text instead of the amount.
        strHinbanFlg = getSeparately(strHinbanGrp)

        Call Buff_Cls(str1, str2)
        str1 = " " & P_D.tanka
        gXls_Col = 8
        gXls_Row = gintLineCnt + gintXls_P

        ' With a flag, str1 becomes a blank that is sent only by the '価格不明' check below. Without a
        ' flag, a zero or non-numeric price prints nothing.
        If strHinbanFlg <> "" Then
            str1 = " "
        Else
            If Val(P_D.tanka) <> 0 Then
                Call PrintData(Pz.X(3), Pz.Y(gintLineCnt), str1)
            End If
        End If

        ' Val of "価格不明" is 0, so without this the text would be suppressed by the check above.
        If Trim(P_D.tanka) = "価格不明" Then
            Call PrintData(Pz.X(3), Pz.Y(gintLineCnt), str1)
        End If
        ' 金額
        Call Buff_Cls(str1, str2)
        str1 = "  " & P_D.Kingaku
        gXls_Col = 9
        gXls_Row = gintLineCnt + gintXls_P

        If strHinbanFlg <> "" Then
            str1 = Trim(strHinbanFlg)
            Call PrintData(Pz.X(4), Pz.Y(gintLineCnt), str1)
        Else
            ' Val stops at the first character that cannot belong to a number, so only amounts
            ' whose numeric start is non-zero are printed.
            If Val(P_D.Kingaku) <> 0 Then
                Call PrintData(Pz.X(4), Pz.Y(gintLineCnt), str1)
            End If
        End If
        '******************** 1990/01/01 1位数を寄せる ****************************************
        If Val(P_D.Kingaku) = 0 Then
            ' Runs after printing. The right-aligned "0" of width 13 is never shown, but Val still
            ' reads it as 0 at 1138.
            P_D.Kingaku = LRString(1, 13, " ", "0")
        End If
        '******************** 1990/01/01 1位数を寄せる ****************************************

        lngDai = lngDai + CLngSafty(P_D.Kingaku)
        gcurS_kei_T = gcurS_kei_T + CLngSafty(P_D.Kingaku)

        'Eumret Send Process In [2005/11/02]
        If mintEcoOut = 1 Then
            If IsPAC_Set(GetKikiFlg_N(strRoomShizai)) = 1 Then
                intRecWork = 0
                cmd = New OleDb.OleDbCommand
                cmd.Connection = gcnDatabase
                ' Only the first row by BuzaiID supplies Rotation. With no rows it stays 0.
                cmd.CommandText = "select * from tblHinbanD WHERE HontID=" & D_C1(intCnt).rec_no & " ORDER BY BuzaiID"
                rs = cmd.ExecuteReader
                If rs.HasRows = False Then
                Else
                    Do While rs.Read()
                        intRecWork = CIntSafty(rs("Rotation"))
                        Exit Do
                    Loop
                End If
                rs.Close()
                intKouseiCnt = 0
                intDcnt = 0
                buff = ""
                intDaisu = 0
                t = 0
                ' Get_Kousei is given frmMain.flexKousei, the column-2 text kept before blanking,
                ' and the Rotation value. The loop then reads whatever rows the grid holds
                ' afterwards.
                Call Get_Kousei(frmMain.flexKousei, strRoomShizai, intRecWork, intKouseiCnt)
                ' Row 0 of flexKousei is skipped. Column 1 is the part, column 2 the model, column
                ' 3 the price and column 4 the quantity.
                For intDcnt = 1 To frmMain.flexKousei.Rows.Count - 1
                    buff = frmMain.flexKousei(intDcnt, 1)
                    intDaisu = frmMain.flexKousei(intDcnt, 4)
                    ' The CSV price comes from GetTanka on the component part, not from grid
                    ' column 3.
                    t = GetTanka(buff)
                    ' Example: a component price of 3000 and quantity 4 give a line ending in
                    ' ',3000,4,12000'.
                    strCSVin = Trim(buff) & "," & t & "," & intDaisu & "," & t * intDaisu
                    mintOutCnt = mintOutCnt + 1
                    mFnOut.WriteLine(strCSVin)
                Next
            Else
                ' This line uses tankaDef rather than the printed tanka. Its first field is the
                ' trimmed column-2 text, not D_C1's part number.
                strCSVin = Trim(strRoomShizai) & "," & CLngSafty(P_D.tankaDef) & "," & CIntSafty(P_D.dai) & "," & CLngSafty(P_D.tankaDef) * CIntSafty(P_D.dai)
                mintOutCnt = mintOutCnt + 1
                mFnOut.WriteLine(strCSVin)
            End If
        End If
        'End

        'Eumret Send Process In For VA [2006/02/23]
        If mintEcoOutVA = 1 Then
            ' A blank column-2 text adds no tally for the entry itself.
            If Trim(strRoomShizai) <> "" Then
                If IsPAC_Set(GetKikiFlg_N(strRoomShizai)) = 1 Then
                    intRecWork = 0
                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = gcnDatabase
                    cmd.CommandText = "select * from tblHinbanD WHERE HontID=" & D_C1(intCnt).rec_no & " ORDER BY BuzaiID"
                    rs = cmd.ExecuteReader
                    If rs.HasRows = False Then
                    Else
                        Do While rs.Read()
                            intRecWork = CIntSafty(rs("Rotation"))
                            Exit Do
                        Loop
                    End If
                    rs.Close()
                    intKouseiCnt = 0
                    intDcnt = 0
                    strHinban_VA = ""
                    intDaisu = 0
                    Call Get_Kousei(frmMain.flexKousei, strRoomShizai, intRecWork, intKouseiCnt)
                    For intDcnt = 1 To frmMain.flexKousei.Rows.Count - 1
                        strHinban_VA = frmMain.flexKousei(intDcnt, 1)
                        intDaisu = frmMain.flexKousei(intDcnt, 4)
                        ' The shared gcmdVA command is reused for every statement, so its
                        ' parameters are cleared before each new text is set.
                        gcmdVA.Parameters.Clear()
                        gcmdVA.CommandText = "select * from tblVAData WHERE Hinban=? ORDER BY Hinban"
                        gcmdVA.Parameters.AddWithValue("@Hinban", Trim(strHinban_VA))
                        gdbRD = gcmdVA.ExecuteReader()
                        ' Only the first matching tblVAData row's Daisu is read. When no row
                        ' exists, intVA_D is set to 0 after the insert, so a value left over from
                        ' an earlier part cannot leak in.
                        blnCom_Flg = gdbRD.HasRows()
                        If blnCom_Flg = True Then
                            gdbRD.Read()
                            intVA_D = CIntSafty(gdbRD("Daisu").ToString)
                        End If
                        gdbRD.Close()
                        gcmdVA.Parameters.Clear()

                        If blnCom_Flg = False Then
                            gcmdVA.CommandText = "INSERT INTO tblVAData (Hinban) values(?)"
                            gcmdVA.Parameters.AddWithValue("@Hinban", If(strHinban_VA, ""))
                            gcmdVA.ExecuteNonQuery()
                            gcmdVA.Parameters.Clear()
                            intVA_D = 0
                        End If

                        intVA_K = getVA_Kbn(strHinban_VA)

                        gcmdVA.CommandText = "UPDATE tblVAData SET" & _
                                                " Hinban=?"
                        ' Kbn and Daisu are numbers joined into the SQL text; only Hinban goes
                        ' through parameters.
                        gcmdVA.CommandText = gcmdVA.CommandText & " ,Kbn=" & intVA_K
                        gcmdVA.CommandText = gcmdVA.CommandText & " ,Daisu=" & CStr(intVA_D + intDaisu)
                        gcmdVA.CommandText = gcmdVA.CommandText & " WHERE Hinban=?"
                        ' OleDb binds ? markers by position, not by name, so the first value fills
                        ' the SET marker and the second fills the WHERE marker.
                        gcmdVA.Parameters.AddWithValue("@Hinban", If(strHinban_VA, ""))
                        gcmdVA.Parameters.AddWithValue("@Hinban2", If(strHinban_VA, ""))
                        gcmdVA.ExecuteNonQuery()
                        gcmdVA.Parameters.Clear()
                    Next
                Else
                    ' For entries that are not sets, the tally is keyed on the trimmed column-2
                    ' text and adds P_D.dai.
                    gcmdVA.Parameters.Clear()
                    gcmdVA.CommandText = "select * from tblVAData WHERE Hinban=? ORDER BY Hinban"
                    gcmdVA.Parameters.AddWithValue("@Hinban", Trim(strRoomShizai))
                    gdbRD = gcmdVA.ExecuteReader()
                    blnCom_Flg = gdbRD.HasRows()
                    If blnCom_Flg = True Then
                        gdbRD.Read()
                        intVA_D = CIntSafty(gdbRD("Daisu").ToString)
                    End If
                    gdbRD.Close()
                    gcmdVA.Parameters.Clear()

                    If blnCom_Flg = False Then
                        gcmdVA.CommandText = "INSERT INTO tblVAData (Hinban) values(?)"
                        gcmdVA.Parameters.AddWithValue("@Hinban", strRoomShizai)
                        gcmdVA.ExecuteNonQuery()
                        gcmdVA.Parameters.Clear()
                        intVA_D = 0
                    End If

                    intVA_K = getVA_Kbn(strRoomShizai)

                    ' For Kbn 9 with PlanNo 80, Kbn is taken from the first tblHinbanD part of
                    ' this entry if there is one. The row updated is still keyed on strRoomShizai.
                    If intVA_K = 9 Then
                        If L_W.PlanNo = 80 Then
                            strHinban_VA = ""
                            Dim cmdK As New OleDb.OleDbCommand
                            cmdK.Connection = gcnDatabase
                            cmdK.CommandText = "select * from tblHinbanD WHERE HontID=" & D_C1(intCnt).rec_no & " ORDER BY BuzaiID"
                            Dim rsK As OleDb.OleDbDataReader = cmdK.ExecuteReader
                            If rsK.HasRows = False Then
                            Else
                                Do While rsK.Read()
                                    strHinban_VA = Trim(rsK("Hinban"))
                                    Exit Do
                                Loop
                            End If
                            rsK.Close()
                            If strHinban_VA <> "" Then
                                intVA_K = getVA_Kbn(strHinban_VA)
                            End If
                        Else
                            'EHAN以外は換気扇
                        End If
                    End If

                    ' The UPDATE also writes Hinban with the same value it is keyed on, so only
                    ' Kbn and Daisu change.
                    gcmdVA.CommandText = "UPDATE tblVAData SET" & _
                                            " Hinban=?"
                    gcmdVA.CommandText = gcmdVA.CommandText & " ,Kbn=" & intVA_K
                    gcmdVA.CommandText = gcmdVA.CommandText & " ,Daisu=" & CStr(intVA_D + CIntSafty(P_D.dai))
                    gcmdVA.CommandText = gcmdVA.CommandText & " WHERE Hinban=?"
                    gcmdVA.Parameters.AddWithValue("@Hinban", strRoomShizai)
                    gcmdVA.Parameters.AddWithValue("@Hinban2", strRoomShizai)
                    gcmdVA.ExecuteNonQuery()
                    gcmdVA.Parameters.Clear()
                End If
            End If
        End If
        'END

        ' 生産☆
        If mintSeisan = 0 Then
            If strHinbanSeisan <> "" Then
                Call Buff_Cls(str1, str2)
                ' A bare star is trimmed before one space is added, so it gets the same
                ' single-space indent as other classes.
                If Trim(strHinbanSeisan) = ChrW(9733) Then '2014/08
                    str1 = " " & Trim(strHinbanSeisan)
                Else
                    str1 = " " & strHinbanSeisan
                End If

                gXls_Col = 10
                gXls_Row = gintLineCnt + gintXls_P
                Call PrintData(Pz.X(5), Pz.Y(gintLineCnt), str1)
            End If
        Else
            If Trim(strHinbanSeisan) = ChrW(9733) Then '2014/08
                Call Buff_Cls(str1, str2)
                str1 = " " & Trim(strHinbanSeisan)
                gXls_Col = 10
                gXls_Row = gintLineCnt + gintXls_P
                Call PrintData(Pz.X(5), Pz.Y(gintLineCnt), str1)
            End If
        End If

        ' Component and spec lines are skipped for RoomID above 300 when the name is empty, RoomID
        ' is in 400–499, or intKikiType is 1.
        If D_C1(intCnt).RoomID > 300 Then ' 300以上はとばす。
            If Trim(D_C1(intCnt).RoomName) <> "" Then
            Else
                GoTo DataNext2
            End If
            If D_C1(intCnt).RoomID >= 400 And D_C1(intCnt).RoomID < 500 Then ' 400番
                GoTo DataNext2
            End If

            If D_C1(intCnt).RoomID > 500 And intKikiType = 1 Then
                GoTo DataNext2 '<<同室別前で室名称がない場合
            End If
        End If

        ' rowCnt is now 1. The set branch takes it back, so its first component sits directly
        ' under the header.
        rowCnt = rowCnt + 1

        ' For set products, the first tblHinbanD row of this entry by BuzaiID is read again here,
        ' separately from the CSV and tally reads. Its outdoor note goes one line below the main
        ' line, in column 2.
        If IsPAC_Set(GetKikiFlg_N(strRoomShizai)) = 1 Then '#Sub20040301
            intRecWork = 0
            cmd = New OleDb.OleDbCommand
            cmd.Connection = gcnDatabase
            cmd.CommandText = "select * from tblHinbanD WHERE HontID=" & D_C1(intCnt).rec_no & " ORDER BY BuzaiID"
            rs = cmd.ExecuteReader
            If rs.HasRows = False Then
            Else
                Do While rs.Read()
                    intRecWork = CIntSafty(rs("Rotation"))
                    Exit Do
                Loop
            End If
            rs.Close()
            str1 = ""

            ' Rotation 2 or 3 adds an outdoor note. It is not printed when intMitu_Set is 1.
            Select Case intRecWork
                Case 2
                    '屋外設置
                    str1 = "(耐塩害室外)"
                Case 3
                    str1 = "(耐重塩害室外)"
            End Select

            ' With intMitu_Set 1 the note is not printed, and the component list below uses that
            ' line instead.
            If gIni.intMitu_Set = 1 Then
            Else
                If str1 <> "" Then
                    gXls_Col = 2
                    gXls_Row = gintLineCnt + gintXls_P + 1
                    Call PrintData(Pz.X(6), Pz.Y(gintLineCnt + 1), str1)
                End If
            End If
        End If
        If rowCnt < intPrn_P Then
            rowCnt = intPrn_P
        End If

        buzai = 0

        ' Spec and component lines appear only when KyokusyoPrn is exactly '空調' and IsPAC returns
        ' 1 for the flag of D_C1's part number.
        If P_D.KyokusyoPrn = "空調" Then
            If IsPAC(GetKikiFlg_N(D_C1(intCnt).Hinban)) = 1 Then
                ' SetSpecData is given the part number, frmMain.flexSpecOut and intCnt. The spec
                ' lines printed further down are read from that grid.
                Call SetSpecData(Trim(D_C1(intCnt).Hinban), frmMain.flexSpecOut, intCnt) '規格値の行 (flexSpecOut)
                '**** 生産編デフォルト外（追加機器は表示不要）
                If gIni.intMitu_Set = 1 Then
                    ' Components are listed only when intMitu_Set is 1 and IsPAC_Set returns 1.
                    If IsPAC_Set(GetKikiFlg_N(D_C1(intCnt).Hinban)) = 1 Then
                        intRecWork = 0
                        cmd = New OleDb.OleDbCommand
                        cmd.Connection = gcnDatabase
                        cmd.CommandText = "select * from tblHinbanD WHERE HontID=" & D_C1(intCnt).rec_no & " ORDER BY BuzaiID"
                        rs = cmd.ExecuteReader
                        If rs.HasRows = False Then
                        Else
                            Do While rs.Read()
                                intRecWork = CIntSafty(rs("Rotation"))
                                Exit Do
                            Loop
                        End If
                        rs.Close()
                        intKouseiCnt = 0
                        kisyu_no = 0
                        Dim strHinban_mitu As String = ""
                        intDaisu = 0
                        intDiaS = 0
                        strDiaS = ""
                        Call Get_Kousei(frmMain.flexKousei, strRoomShizai, intRecWork, intKouseiCnt)
                        ' Taken back so the first component row uses the line just below the
                        ' header.
                        If frmMain.flexKousei.Rows.Count > 1 Then
                            rowCnt = rowCnt - 1
                        End If

                        '<<全ての系列を表示
                        For kisyu_no = 1 To frmMain.flexKousei.Rows.Count - 1
                            strHinban_mitu = frmMain.flexKousei(kisyu_no, 1)
                            intDaisu = frmMain.flexKousei(kisyu_no, 4)
                            strDiaS = frmMain.flexKousei(kisyu_no, 2)
                            intDiaS = frmMain.flexKousei(kisyu_no, 3)

                            ' Example: with three components, rowCnt runs 0, then 1, 2 and 3, so
                            ' they print on gintLineCnt + 1 to + 3 in columns 2, 3 and 7.
                            rowCnt = rowCnt + 1
                            ' 型式
                            gXls_Col = 2
                            gXls_Row = gintLineCnt + rowCnt + gintXls_P
                            ' The component part number and model both get a leading '・' marker.
                            str1 = "・" & strHinban_mitu
                            Call PrintData(Pz.X(6), Pz.Y(gintLineCnt + rowCnt), str1)


                            ' 型式
                            gXls_Col = 3
                            gXls_Row = gintLineCnt + rowCnt + gintXls_P
                            str1 = "・" & strDiaS
                            Call PrintData(Pz.X(7), Pz.Y(gintLineCnt + rowCnt), str1)
                            ' 台数
                            gXls_Col = 7
                            gXls_Row = gintLineCnt + rowCnt + gintXls_P
                            ' Format "####" gives an empty string for 0, so a zero quantity prints
                            ' blank, right-aligned to width 4.
                            str1 = LRString(1, 4, " ", Format(intDaisu, "####"))
                            Call PrintData(Pz.X(2), Pz.Y(gintLineCnt + rowCnt), str1)
                            ' 標準価格
                            If intDiaS = 0 Then Continue For
                            gXls_Col = 8
                            gXls_Row = gintLineCnt + rowCnt + gintXls_P
                            str1 = Format(intDiaS, "###,###,##0")
                            ' The leading apostrophe makes Excel store the text as-is, so
                            ' "(36,000)" is not read as a negative number. Example: price 12000
                            ' and quantity 3 print as (12,000) and (36,000).
                            str1 = "'" & "(" & str1 & ")"
                            Call PrintData(Pz.X(3), Pz.Y(gintLineCnt + rowCnt), str1)

                            ' 標準額（単価×台数）
                            gXls_Col = 9
                            gXls_Row = gintLineCnt + rowCnt + gintXls_P
                            ' The standard amount is price times quantity, formatted with
                            ' thousands separators and at least one digit.
                            str1 = Format(intDiaS * intDaisu, "###,###,##0")
                            str1 = "'" & "(" & str1 & ")"
                            Call PrintData(Pz.X(4), Pz.Y(gintLineCnt + rowCnt), str1)
                        Next

                        ' With a system number and a component block of two rows or fewer, one
                        ' blank line is added unless spec lines follow.
                        If frmMain.flexKousei.Rows.Count > 1 Then
                            If P_D.KeitouNo <> "" Then
                                If mintSpecFlg = 0 Then
                                    If frmMain.flexSpecOut.Rows.Count = 1 Then
                                        If rowCnt <= 2 Then
                                            rowCnt = rowCnt + 1
                                        End If
                                    End If
                                Else
                                    If rowCnt <= 2 Then
                                        rowCnt = rowCnt + 1
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

                ' Each flexSpecOut row after row 0 prints its column 0 text as its own line.
                If mintSpecFlg = 0 Then '中国では機能・動力は欄外出力
                    If frmMain.flexSpecOut.Rows.Count = 1 Then
                    Else
                        ' Example: a flexSpecOut with three rows adds two lines after any
                        ' component lines.
                        For buzai = 1 To frmMain.flexSpecOut.Rows.Count - 1
                            rowCnt = rowCnt + 1
                            gXls_Col = 3
                            gXls_Row = gintLineCnt + rowCnt + gintXls_P
                            ' Spec text goes to sheet column 3 at Pz.X(12), one line per grid row.
                            str1 = frmMain.flexSpecOut(buzai, 0)
                            Call PrintData(Pz.X(12), Pz.Y(gintLineCnt + rowCnt), str1)
                        Next
                    End If
                End If
            End If
        End If
' Entries that skipped their main line arrive here with gintLineCnt one lower and rowCnt still 0.
' The others arrive with rowCnt at the last line they used.
DataNext2:

        intSwitch = 0

        ' Writes the global gintOPTCnt. Specials with no options then jump straight to OptPrn.
        If gintOPTCnt = 0 And Trim(P_D.BetuSw) <> "" Then
            gintOPTCnt = 1
            intSwitch = 2
        End If

        If mintFormPtn = 1 Then  '韓国はシートが別
            If gintOPTCnt = 0 And Trim(P_D.BetuSw) <> "" Then
                gintOPTCnt = 1
                intSwitch = 2
            End If
        End If
        '************************ オプション出力
        If gintOPTCnt > 0 Then
            blnPrintFlag = 0
            If intSwitch = 1 Then
                rowCnt = rowCnt - 1
                GoTo OptPrn
            End If
            If intSwitch = 2 Then GoTo OptPrn

            ' Option rows are read from P_D2 indices 0 to gintOPTCnt - 1 in order.
            For i = 0 To gintOPTCnt - 1
                ' Out_Flg 1 rows are neither printed nor summed.
                If P_D2(i).Out_Flg = 1 Then
                    Continue For
                End If

                ' Each counted option takes the next line. Skipped Out_Flg rows do not raise
                ' rowCnt.
                rowCnt = rowCnt + 1

                If gintLineCnt + rowCnt > gintLineMax - 12 Then
                    rowCnt = rowCnt - 1
                    gintLineCnt = gintLineCnt + rowCnt
                    If gintPrnSw = 2 Then
                        gintPage_Cnt = gintPage_Cnt + 1
                        gintXls_P = gintXls_P + gintLineCnt - 5
                        gintLineCnt = 5
                    Else
                        gintPage_Cnt = gintPage_Cnt + 1
                        gintXls_P = gintXls_P + gintLineCnt - 5
                        gintLineCnt = 5
                    End If

                    gintLineCnt = gintLineCnt + 1

                    Call PrintLine_Renamed(Pz.X(0), Pz.X(14), gintLineCnt)

                    gintLineCnt = gintLineCnt + 1

                    rowCnt = 0
                    Call Buff_Cls(str1, str2)
                    ' The system name is cut by AnsiLeftB/AnsiMidB into the first 10 positions and
                    ' the next 5.
                    str1 = LRString(0, 10, " ", AnsiLeftB(P_D.Keitou, 10))

                    gXls_Col = 99
                    Call PrintData(Pz.X(0), Pz.Y(gintLineCnt), str1)

                    str2 = LRString(0, 5, " ", AnsiMidB(P_D.Keitou, 11, 5))

                    gXls_Col = 99
                    Call PrintData(Pz.X(0), Pz.Y(gintLineCnt + 1), str2)
                End If

                ' Blanking is worked out again for each option from its own part number, with the
                ' same meaning of 1, 2 and 3 as for the main line.
                intPrn_S = GetNoHinban(P_D2(i).bu_hin)
                Call Buff_Cls(str1, str2)
                str1 = P_D2(i).bu_hin
                If intPrn_S = 1 Or intPrn_S = 2 Then
                    str1 = " "
                Else
                    ' Otherwise GetHinban_P(bu_hin) supplies the printed part number.
                    str1 = GetHinban_P(P_D2(i).bu_hin)
                End If
                ' Syu_Hand 102 prints bu_hin unchanged. It skips GetHinban_P, production class and
                ' the separately flag.
                If P_D2(i).Syu_Hand = 102 Then
                    str1 = Trim(P_D2(i).bu_hin)
                End If
                gXls_Col = 2
                gXls_Row = gintLineCnt + rowCnt + gintXls_P
                ' Option part numbers go to Pz.X(12) instead of the main line's Pz.X(6), while the
                ' sheet column is 2 in both cases.
                Call PrintData(Pz.X(12), Pz.Y(gintLineCnt + rowCnt), str1)
                Call Buff_Cls(str1, str2)
                str1 = P_D2(i).Bu_kei
                i1 = Pz.X(13)
                gXls_Col = 3
                gXls_Row = gintLineCnt + rowCnt + gintXls_P
                ' For RoomID above 500 with no part number, the model moves to the part-number x
                ' position. The sheet column stays 3.
                If D_C1(intCnt).RoomID > 500 Then
                    If Trim(P_D2(i).bu_hin) = "" Then
                        Call PrintData(Pz.X(12), Pz.Y(gintLineCnt + rowCnt), str1)
                    Else
                        Call PrintData(i1, Pz.Y(gintLineCnt + rowCnt), str1)
                    End If
                Else
                    Call PrintData(i1, Pz.Y(gintLineCnt + rowCnt), str1)
                End If

                Call Buff_Cls(str1, str2)
                ' A blanked option quantity is four spaces rather than one; either way, it is
                ' printed.
                str1 = P_D2(i).Bu_suu
                If intPrn_S = 1 Or intPrn_S = 3 Then
                    str1 = "    "
                End If
                gXls_Col = 7
                gXls_Row = gintLineCnt + rowCnt + gintXls_P
                Call PrintData(Pz.X(2), Pz.Y(gintLineCnt + rowCnt), str1)
                '  単価
                strSeisanKbn = ""
                strHinbanSeisan = ""
                strHinbanTanka = ""
                strHinbanFlg = ""
                strHinbanGrp = P_D2(i).bu_hin
                If P_D2(i).Syu_Hand = 102 Then
                    strSeisanKbn = ""
                    strHinbanSeisan = ""
                    strHinbanFlg = ""
                Else
                    strSeisanKbn = getSeisanKbn(strHinbanGrp, 0)
                    strHinbanSeisan = strSeisanKbn
                    strHinbanFlg = getSeparately(strHinbanGrp)
                    '生産区分☆ワーニング表示
                    If gintRevision_CommentSW = 1 Then
                        moji = GetTanka_Kigou(strHinbanGrp)
                        If moji = 1 Then
                            strHinbanSeisan = strHinbanSeisan & " " & ChrW(9733) '2014/08
                        End If
                    End If
                End If

                Call Buff_Cls(str1, str2)
                If strHinbanFlg <> "" Then
                    str1 = " "
                Else
                    ' An option price that CLngSafty reads as 0 prints as a single blank, unless
                    ' it is '価格不明'.
                    If CLngSafty(P_D2(i).Bu_tan) = 0 Then
                        str1 = " "
                    Else
                        str1 = " " & P_D2(i).Bu_tan  '  単価
                    End If
                End If

                If Trim(P_D2(i).Bu_tan) = "価格不明" Then
                    str1 = " " & P_D2(i).Bu_tan  '  単価
                End If
                gXls_Col = 8
                gXls_Row = gintLineCnt + rowCnt + gintXls_P
                Call PrintData(Pz.X(3), Pz.Y(gintLineCnt + rowCnt), str1)
                Call Buff_Cls(str1, str2)
                If strHinbanFlg <> "" Then
                    ' Zeroed so a separately priced option is left out of lngDai.
                    P_D2(i).Bu_kin = 0
                    str1 = Trim(strHinbanFlg)
                Else
                    ' Options with a zero amount print two spaces, the same indent that non-zero
                    ' amounts get.
                    If CLngSafty(P_D2(i).Bu_kin) = 0 Then
                        str1 = "  "
                    Else
                        str1 = "  " & P_D2(i).Bu_kin   '  金額
                    End If
                End If
                gXls_Col = 9
                gXls_Row = gintLineCnt + rowCnt + gintXls_P
                Call PrintData(Pz.X(4), Pz.Y(gintLineCnt + rowCnt), str1)
                If Val(P_D2(i).Bu_kin) = 0 Then
                    ' Done after printing. The padded "0" of width 10 is only for later Val and
                    ' CLngSafty reads.
                    P_D2(i).Bu_kin = LRString(1, 10, " ", "0")
                End If
                If P_D2(i).Out_Flg <> 1 Then
                    lngDai = lngDai + CLngSafty(P_D2(i).Bu_kin)
                    gcurS_kei_T = gcurS_kei_T + CLngSafty(P_D2(i).Bu_kin)
                End If

                'Eumret Send Process In For Option [2005/11/02]
                If mintEcoOut = 1 Then
                    ' The option CSV line uses Bu_tanDef and the raw bu_hin, not the printed
                    ' GetHinban_P form.
                    strCSVin = Trim(P_D2(i).bu_hin) & "," & CLngSafty(P_D2(i).Bu_tanDef) & "," & CIntSafty(P_D2(i).Bu_suu) & "," & CLngSafty(P_D2(i).Bu_tanDef) * CIntSafty(P_D2(i).Bu_suu)
                    mintOutCnt = mintOutCnt + 1
                    mFnOut.WriteLine(strCSVin)
                End If

                'Eumret Send Process In For VA [2006/02/23]
                If mintEcoOutVA = 1 Then
                    If Trim(P_D2(i).bu_hin) <> "" Then
                        strHinban_VA = ""
                        ' Tallies use the same part number as the printed one: raw for Syu_Hand
                        ' 102, GetHinban_P otherwise. An empty result adds nothing.
                        If P_D2(i).Syu_Hand = 102 Then
                            strHinban_VA = Trim(P_D2(i).bu_hin)
                        Else
                            strHinban_VA = GetHinban_P(Trim(P_D2(i).bu_hin))
                        End If
                        If strHinban_VA <> "" Then
                            gcmdVA.Parameters.Clear()
                            gcmdVA.CommandText = "select * from tblVAData WHERE Hinban=? ORDER BY Hinban"
                            gcmdVA.Parameters.AddWithValue("@Hinban", Trim(strHinban_VA))
                            gdbRD = gcmdVA.ExecuteReader()
                            blnCom_Flg = gdbRD.HasRows()
                            If blnCom_Flg = True Then
                                gdbRD.Read()
                                intVA_D = CIntSafty(gdbRD("Daisu").ToString)
                            End If
                            gdbRD.Close()
                            gcmdVA.Parameters.Clear()

                            If blnCom_Flg = False Then
                                gcmdVA.CommandText = "INSERT INTO tblVAData (Hinban) values(?)"
                                gcmdVA.Parameters.AddWithValue("@Hinban", Trim(strHinban_VA))
                                gcmdVA.ExecuteNonQuery()
                                gcmdVA.Parameters.Clear()
                                intVA_D = 0
                            End If

                            intVA_K = getVA_Kbn(Trim(strHinban_VA))

                            gcmdVA.CommandText = "UPDATE tblVAData SET" & _
                                                    " Hinban=?"
                            gcmdVA.CommandText = gcmdVA.CommandText & " ,Kbn=" & intVA_K
                            gcmdVA.CommandText = gcmdVA.CommandText & " ,Daisu=" & CStr(intVA_D + CIntSafty(P_D2(i).Bu_suu))
                            gcmdVA.CommandText = gcmdVA.CommandText & " WHERE Hinban=?"
                            gcmdVA.Parameters.AddWithValue("@Hinban", Trim(strHinban_VA))
                            gcmdVA.Parameters.AddWithValue("@Hinban2", Trim(strHinban_VA))
                            gcmdVA.ExecuteNonQuery()
                            gcmdVA.Parameters.Clear()
                        End If
                    End If
                End If
                'End
                ' 生産☆
                If mintSeisan = 0 Then
                    If strHinbanSeisan <> "" Then
                        Call Buff_Cls(str1, str2)
                        If Trim(strHinbanSeisan) = ChrW(9733) Then '2014/08
                            str1 = " " & Trim(strHinbanSeisan)
                        Else
                            str1 = " " & strHinbanSeisan
                        End If
                        gXls_Col = 10
                        gXls_Row = gintLineCnt + rowCnt + gintXls_P
                        Call PrintData(Pz.X(5), Pz.Y(gintLineCnt + rowCnt), str1)
                    End If
                Else
                    If Trim(strHinbanSeisan) = ChrW(9733) Then '2014/08
                        Call Buff_Cls(str1, str2)
                        str1 = " " & Trim(strHinbanSeisan)
                        gXls_Col = 10
                        gXls_Row = gintLineCnt + rowCnt + gintXls_P
                        Call PrintData(Pz.X(5), Pz.Y(gintLineCnt + rowCnt), str1)
                    End If
                End If
                ' For RoomID 200, one extra line follows the first option. With a single option,
                ' another line is added and P_D.Kingaku is set to lngDai, so the test at 1138
                ' finds them equal and no subtotal is printed.
                If D_C1(intCnt).RoomID = 200 Then
                    If i = 0 Then
                        rowCnt = rowCnt + 1
                    End If
                    If gintOPTCnt = 1 Then
                        rowCnt = rowCnt + 1
                        P_D.Kingaku = lngDai
                    End If
                End If
            Next

            ' スペシャル

OptPrn:
            ' BetuSw is a comma list of specials. Below PlanNo 50, lengths come from tblDuctPipe
            ' and tblDuctPipeMulti by code. Otherwise they come from tblBuzaiK through BetuSwID.
            If Trim(P_D.BetuSw) <> "" Then
                Dim kaisu As Short = 0
                ' These arrays start empty. SplitStringByDelimiter is given them to fill and
                ' returns the number of pieces.
                Dim strIN(-1) As String
                Dim strSpec1 As String = ""
                Dim strSpec2 As String = ""
                Dim dblSpecKei As Single = 0
                Dim intSplit As Short = 0
                Dim strSpecArr(-1) As String
                Dim strData As String = ""
                Dim strSpec3 As String = ""
                Dim strSpec4 As String = ""
                Dim intRecID As Short = 0
                Dim strBuzaiID(-1) As String
                Dim intRecNo As Short = 0

                '備考からスペシャルを取得
                kaisu = SplitStringByDelimiter(P_D.BetuSw, strIN, ",")
                ' For PlanNo below 50, BetuSwID is not read at all.
                If L_W.PlanNo < 50 Then
                Else
                    ' With no BetuSwID, this entry's rec_no becomes the only record number and
                    ' only the first special is kept. BetuSw and BetuSwID must stay aligned,
                    ' because strBuzaiID(i) is read for each special i.
                    If P_D.BetuSwID = "" Then
                        P_D.BetuSwID = D_C1(intCnt).rec_no
                        ' Example: BetuSw 'A1-200-100,B2' with no BetuSwID is cut to 'A1-200-100',
                        ' so a single special prints under this entry's own rec_no.
                        If kaisu > 1 Then
                            P_D.BetuSw = strIN(0)
                            kaisu = SplitStringByDelimiter(P_D.BetuSw, strIN, ",")
                        End If
                    End If
                    ' intRecID receives the count of BetuSwID items.
                    intRecID = SplitStringByDelimiter(P_D.BetuSwID, strBuzaiID, ",")
                End If

                For i = 0 To kaisu - 1
                    ' Each special takes its own line, whether or not a length is found for it.
                    rowCnt = rowCnt + 1

                    ' Entries longer than 2 positions are split on "-", as code-diameter or
                    ' A1-width-height. Example: diameter 100 and length 2.5 give "(φ100×2.5m)",
                    ' and length 0 gives "×---m)".
                    If AnsiLenB(strIN(i)) > 2 Then
                        intSplit = SplitStringByDelimiter(strIN(i), strSpecArr, "-")
                        strSpec1 = strSpecArr(0)
                        strSpec2 = strSpecArr(1)
                        If strSpec1 = "A1" Then
                            strSpec3 = strSpecArr(1)
                            strSpec4 = strSpecArr(2)
                        Else
                            strSpec3 = ""
                            strSpec4 = ""
                        End If
                    Else
                        strSpec1 = strIN(i)
                        strSpec2 = ""
                    End If
                    dblSpecKei = 0
                    ' tblDuctPipe is matched on RoomID, RoomIDSub, and a KikiType equal to
                    ' kisyu_no minus 1. Example: kisyu_no 1 looks up KikiType 0.
                    If L_W.PlanNo < 50 Then '旧社
                        gcmd.CommandText = "SELECT * FROM tblDuctPipe" & _
                                " WHERE RoomID=" & D_C1(intCnt).RoomID & _
                                " AND RoomIDSub = " & D_C1(intCnt).RoomIDSub & _
                                " AND KikiType = " & D_C1(intCnt).kisyu_no - 1

                        gdbRD = gcmd.ExecuteReader()
                        If gdbRD.HasRows = False Then
                        Else
                            Do While gdbRD.Read

                                ' データベース構成の違いを暫定的に対応
                                On Error Resume Next
                                strData = gdbRD("DuctCode").ToString '---ダクトコード
                                ' Error handling returns to the Kiki_E_Print_err handler after the
                                ' read.
                                On Error GoTo Kiki_E_Print_err

                                ' The matching length from either duct code column is added, so a
                                ' code found in both columns adds both lengths.
                                If strData = strSpec1 Then
                                    dblSpecKei = dblSpecKei + CSngSafty(gdbRD("Dlen").ToString) 'ダクト長  
                                End If

                                On Error Resume Next
                                strData = gdbRD("DuctCode_1").ToString '---ダクトコード
                                On Error GoTo Kiki_E_Print_err

                                If strData = strSpec1 Then
                                    dblSpecKei = dblSpecKei + CSngSafty(gdbRD("Dlen_1").ToString) 'ダクト長  
                                End If

                                ' Only the first matching row is read.
                                Exit Do
                            Loop
                        End If
                        gdbRD.Close()

                        ' --- 2020/01/14 ３形状ダクト ループ追加 ---- START

                        strData = ""

                        ' tblDuctPipeMulti is matched on the same three keys, and its lengths add
                        ' to the total found in tblDuctPipe.
                        gcmd.CommandText = "SELECT * FROM tblDuctPipeMulti" & _
                                " WHERE RoomID=" & D_C1(intCnt).RoomID & _
                                " AND RoomIDSub = " & D_C1(intCnt).RoomIDSub & _
                                " AND KikiType = " & D_C1(intCnt).kisyu_no - 1

                        gdbRD = gcmd.ExecuteReader()
                        If gdbRD.HasRows = False Then
                        Else
                            Do While gdbRD.Read

                                strData = ""
                                strData = gdbRD("DuctCode_2").ToString '---ダクトコード

                                If strData = strSpec1 Then
                                    dblSpecKei = dblSpecKei + CSngSafty(gdbRD("Dlen_2").ToString) 'ダクト長  
                                End If

                                strData = gdbRD("DuctCode_0").ToString '---ダクトコード

                                If strData = strSpec1 Then
                                    dblSpecKei = dblSpecKei + CSngSafty(gdbRD("Dlen_0").ToString) 'ダクト長  
                                End If

                                ' Dlen_2 and Dlen_0 are always added. Dlen_1 is added only when
                                ' GrilleCnt is not 1 and HinbanA2 is set. Only the first row is
                                ' read.
                                GrilleCnt = 0
                                GrilleCnt = CShort(gdbRD("GrilleCnt").ToString) 'ダクト長  格子数確認

                                If GrilleCnt = 1 Then
                                    Exit Do
                                Else
                                    If Trim(gdbRD("HinbanA2").ToString) = "" Then
                                        Exit Do
                                    Else
                                        strData = gdbRD("DuctCode_1").ToString '---ダクトコード

                                        If strData = strSpec1 Then
                                            dblSpecKei = dblSpecKei + CSngSafty(gdbRD("Dlen_1").ToString) 'ダクト長  
                                        End If
                                        Exit Do

                                    End If
                                End If

                            Loop
                        End If
                        gdbRD.Close()

                        ' --- 2020/01/29 ３形状ダクト ループ追加 ----------- G N I E

                    Else
                        ' Needs at least as many BetuSwID items as specials. A 0 means the special
                        ' belongs to this entry's own rec_no.
                        intRecNo = CShort(strBuzaiID(i))
                        If intRecNo = 0 Then
                            intRecNo = CShort(D_C1(intCnt).rec_no)
                        End If
                        gcmd.Parameters.Clear()
                        ' The tblBuzaiK rows used are those whose RoomID equals the record number
                        ' and whose HinbanB equals the whole special text, dashes included.
                        gcmd.CommandText = "select * from tblBuzaiK WHERE RoomID=" & intRecNo & _
                                " AND HinbanB=?" & _
                                " ORDER BY Syu,HinbanB"
                        gcmd.Parameters.AddWithValue("@HinbanB", strIN(i))
                        gdbRD = gcmd.ExecuteReader()
                        If gdbRD.HasRows = False Then
                        Else
                            Do While gdbRD.Read
                                ' DlenNeed is summed over every matching row.
                                dblSpecKei = dblSpecKei + CSngSafty(gdbRD("DlenNeed").ToString)
                            Loop
                        End If
                        gdbRD.Close()
                        gcmd.Parameters.Clear()
                    End If

                    Call Buff_Cls(str1, str2)
                    ' The printed text starts with SetHinmei of the code. Entries of 2 positions
                    ' or fewer have no strSpec2, so only that name prints.
                    str1 = SetHinmei(strSpec1) ' 仕様品名

                    If strSpec2 = "" Then
                    Else
                        ' Example: 'A1-300-150' with a total length of 4 gives the name followed
                        ' by '(W)300mm×(H)150mm×4m)'.
                        If strSpec1 = "A1" Then
                            str1 = str1 & "(W)" & strSpec3 & "mm" '寸法
                            str1 = str1 & "×"
                            str1 = str1 & "(H)" & strSpec4 & "mm" '寸法
                            If dblSpecKei = 0 Then
                                str1 = str1 & "×---m)"
                            Else
                                str1 = str1 & "×" & dblSpecKei & "m)"
                            End If
                        Else
                            str1 = str1 & "(φ" & strSpec2
                            If dblSpecKei = 0 Then
                                str1 = str1 & "×---m)"
                            Else
                                str1 = str1 & "×" & dblSpecKei & "m)"
                            End If
                        End If
                    End If

                    ' Special text goes to Pz.X(13), the same x as option models, in sheet column
                    ' 3.
                    i1 = Pz.X(13)
                    gXls_Col = 3
                    gXls_Row = gintLineCnt + rowCnt + gintXls_P
                    Call PrintData(i1, Pz.Y(gintLineCnt + rowCnt), str1)
                    Call Buff_Cls(str1, str2)
                    ' Specials print a four-space quantity and a blank unit price, so those
                    ' columns show nothing.
                    str1 = "    "
                    gXls_Col = 7
                    gXls_Row = gintLineCnt + rowCnt + gintXls_P
                    Call PrintData(Pz.X(2), Pz.Y(gintLineCnt + rowCnt), str1)
                    Call Buff_Cls(str1, str2)
                    str1 = " "
                    gXls_Col = 8
                    gXls_Row = gintLineCnt + rowCnt + gintXls_P
                    Call PrintData(Pz.X(3), Pz.Y(gintLineCnt + rowCnt), str1)
                    ' A separately flag goes in the amount column. Specials have no price.
                    strHinbanFlg = getSeparately(strSpec1)
                    str1 = Trim(strHinbanFlg)

                    ' With tallies on, each non-blank special adds 1 to its tblVAData count, keyed
                    ' on the whole special text.
                    If mintEcoOutVA = 1 Then
                        If Trim(strIN(i)) <> "" Then
                            strVA_Hin = strIN(i)
                            ' strVA_Kbn starts as the whole text. Only the listed prefixes replace
                            ' it with the first two positions before getVA_Kbn is called.
                            strVA_Kbn = strIN(i)
                            ' For listed prefixes, Kbn comes from the first two positions. Hinban
                            ' is always the whole entry, and each special adds 1.
                            Select Case AnsiLeftB(strVA_Hin, 2)
                                Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", _
                                     "W10", "W11", "W12", "W13", "W14", "W15", "W16", "W17", "W18", "W19", _
                                     "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30", _
                                     "X0", "X1", "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", _
                                     "X10", "X11", "X12", "X13", "X14", "X15", "X16", "X17", "X18", "X19", _
                                     "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30", _
                                     "Y0", "Y1", "Y2", "Y3", _
                                     "Z0", "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", _
                                     "Z10", "Z11", "Z12", "Z13", "Z14", "Z15", "Z16", "Z17", "Z18", "Z19", _
                                     "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30", _
                                     "A0", "A1"
                                    strVA_Kbn = AnsiLeftB(strVA_Hin, 2)
                            End Select

                            gcmdVA.Parameters.Clear()
                            gcmdVA.CommandText = "select * from tblVAData WHERE Hinban=? ORDER BY Hinban"
                            gcmdVA.Parameters.AddWithValue("@Hinban", strVA_Hin)
                            gdbRD = gcmdVA.ExecuteReader()
                            blnCom_Flg = gdbRD.HasRows()
                            If blnCom_Flg = True Then
                                gdbRD.Read()
                                intVA_D = CIntSafty(gdbRD("Daisu").ToString)
                            End If
                            gdbRD.Close()
                            gcmdVA.Parameters.Clear()

                            If blnCom_Flg = False Then
                                gcmdVA.CommandText = "INSERT INTO tblVAData (Hinban) values(?)"
                                gcmdVA.Parameters.AddWithValue("@Hinban", strVA_Hin)
                                gcmdVA.ExecuteNonQuery()
                                gcmdVA.Parameters.Clear()
                                intVA_D = 0
                            End If

                            intVA_K = getVA_Kbn(strVA_Kbn)

                            gcmdVA.CommandText = "UPDATE tblVAData SET" & _
                                                    " Hinban=?"
                            gcmdVA.CommandText = gcmdVA.CommandText & " ,Kbn=" & intVA_K
                            gcmdVA.CommandText = gcmdVA.CommandText & " ,Daisu=" & CStr(intVA_D + 1)
                            gcmdVA.CommandText = gcmdVA.CommandText & " WHERE Hinban=?"
                            gcmdVA.Parameters.AddWithValue("@Hinban", strVA_Hin)
                            gcmdVA.Parameters.AddWithValue("@Hinban2", strVA_Hin)
                            gcmdVA.ExecuteNonQuery()
                            gcmdVA.Parameters.Clear()
                        End If
                    End If

                    gXls_Col = 9
                    gXls_Row = gintLineCnt + rowCnt + gintXls_P
                    ' The amount column shows the code's separately flag, or an empty text when
                    ' there is none.
                    Call PrintData(Pz.X(4), Pz.Y(gintLineCnt + rowCnt), str1)
                Next
            End If

            If rowCnt <= intPrn_Min - 1 Then
                rowCnt = intPrn_Min - 1
            End If

            ' If only one row was used, the entry is stretched to the name block height so the
            ' next entry cannot overwrite it. Example: 3 name lines and rowCnt 1 become 3.
            If rowCnt <= gintRoomLineCnt - 1 Then
                If rowCnt = 1 Then
                    rowCnt = gintRoomLineCnt
                End If
            End If

            ' 小計金額
            If lngDai = 0 Then
                blnPrintFlag = 1
            Else
                If lngDai = Val(P_D.Kingaku) Then
                    blnPrintFlag = 1
                Else
                    blnPrintFlag = 0
                End If
            End If
            ' In this form the subtotal line is always added, even when lngDai is 0, in which case
            ' it shows a blank.
            If mintFormPtn = 1 Then  '韓国はシートが別
                If blnPrintFlag = 1 Then '国内ファンは価格はダイレクトに。
                    blnPrintFlag = 0
                End If
            End If

            ' Adds one row for the subtotal. Rules are drawn across B–J on that row, and vertical
            ' rules run from gintXls_S down to it, using xlsSheet in both print modes.
            If blnPrintFlag = 0 Then
                ' Borders index 3 is the top edge of each cell in the range, 1 the left edge and 2
                ' the right edge, and LineStyle 1 is a continuous line. The vertical rules start
                ' at row gintXls_S.
                If gintPrnSw = 2 Then
                    rowCnt = rowCnt + 1
                    gXls_Row = gintLineCnt + rowCnt + gintXls_P
                    strXXX = "B" & Trim(Str(gXls_Row)) & ":" & "J" & Trim(Str(gXls_Row))
                    xlsSheet.range(strXXX).borders(3).LineStyle = 1
                    strXXX = "A" & Trim(Str(gintXls_S)) & ":" & "B" & Trim(Str(gXls_Row))
                    xlsSheet.range(strXXX).borders(1).LineStyle = 1
                    strXXX = "G" & Trim(Str(gintXls_S)) & ":" & "J" & Trim(Str(gXls_Row))
                    xlsSheet.range(strXXX).borders(1).LineStyle = 1
                    strXXX = "J" & Trim(Str(gintXls_S)) & ":" & "J" & Trim(Str(gXls_Row))
                    xlsSheet.range(strXXX).borders(2).LineStyle = 1
                Else
                    rowCnt = rowCnt + 1
                    gXls_Row = gintLineCnt + rowCnt + gintXls_P
                    strXXX = "B" & Trim(Str(gXls_Row)) & ":" & "J" & Trim(Str(gXls_Row))
                    xlsSheet.range(strXXX).borders(3).LineStyle = 1
                    strXXX = "A" & Trim(Str(gintXls_S)) & ":" & "B" & Trim(Str(gXls_Row))
                    xlsSheet.range(strXXX).borders(1).LineStyle = 1
                    strXXX = "G" & Trim(Str(gintXls_S)) & ":" & "J" & Trim(Str(gXls_Row))
                    xlsSheet.range(strXXX).borders(1).LineStyle = 1
                    strXXX = "J" & Trim(Str(gintXls_S)) & ":" & "J" & Trim(Str(gXls_Row))
                    xlsSheet.range(strXXX).borders(2).LineStyle = 1
                End If
                ' A zero total prints as a blank in column 9.
                If lngDai = 0 Then
                    str1 = " "
                Else
                    ' Example: 123456 prints as "123,456" right-aligned in 13.
                    str1 = LRString(1, 13, " ", Format(lngDai, "#,###,###,##0"))
                End If

                gXls_Col = 9
                gXls_Row = gintLineCnt + rowCnt + gintXls_P
                Call PrintData(Pz.X(4), Pz.Y(gintLineCnt + rowCnt), str1)

                ' Column 8 of the subtotal line gets a blank.
                If gintPrnSw = 2 Then
                    gXls_Col = 8
                    gXls_Row = gintLineCnt + rowCnt + gintXls_P
                    Call PrintData(Pz.X(3), Pz.Y(gintLineCnt + rowCnt), " ")
                Else '20130930
                    gXls_Col = 8
                    gXls_Row = gintLineCnt + rowCnt + gintXls_P
                    Call PrintData(Pz.X(3), Pz.Y(gintLineCnt + rowCnt), " ")
                End If
            End If
        End If

        '**************************************************************************************
        ' 行数のチェック
        '**************************************************************************************

        If D_C1(intCnt).Buzai = 0 Then
            If rowCnt <= intPrn_Min - 1 Then
                rowCnt = intPrn_Min - 1
            End If
        End If

        ' A system name over 10 characters gets at least one line.
        If Len(Trim(P_D.Keitou)) > 10 And rowCnt < 1 Then
            rowCnt = rowCnt + 1
        End If
        ' This check is repeated outside the option block so that entries without options get the
        ' same stretch to the name block height.
        If rowCnt <= gintRoomLineCnt - 1 Then
            If rowCnt = 1 Then
                rowCnt = gintRoomLineCnt
            End If
        End If

        ' Adds a gap in the sheet only. Printer lines are unchanged.
        If Chk_LineNum(intCnt) = 1 Then
            gintXls_P = gintXls_P + 1
        End If

        ' The next entry starts after the rows used here.
        gintLineCnt = gintLineCnt + rowCnt

        ' Reaching this point returns True. Error paths that do not resume leave the result False.
        Kiki_E_Print = True

        Exit Function


Kiki_E_Print_err:
        ' Error 9 is subscript out of range. When gintLineCnt is not already 5, it is reset to 5
        ' and the failing statement is retried.
        If gintPrnSw = 2 And Err.Number = 9 And gintLineCnt <> 5 Then
            ' Resume re-runs the statement that raised the error, now with gintLineCnt at 5. If it
            ' fails again, gintLineCnt is already 5, so the handler falls through to ErrMsg.
            gintLineCnt = 5
            Resume
        End If
        If Err.Number = 9 And gintLineCnt <> 5 Then
            gintLineCnt = 5
            Resume
        End If

        ' If ErrMsg returns False, the function exits with its default False.
        If ErrMsg(Err.Number, "Kiki_E_Print") Then Resume Next

        Exit Function

    End Function

End Module
