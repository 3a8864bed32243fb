' Rebuilds the duct part rows of an estimate in tblBuzaiK from this dialog's grid, list and option
' buttons, then stores the chosen options in tblMituSitei. The OK handler first clears the rows it
' rewrites, then writes each part as an INSERT of its key columns followed by an UPDATE that fills
' quantity, price and lengths. When L_W.PlanNo is 80, it also walks tblHinbanD and looks up an
' add-on part for each main part number in tblHinAddEstimate, switching the shared gcmdMstHinAuto
' command between the PES and SP connections. In that case it also copies the drawn ducts from
' tblBuzaiD. The handler shares the global gcmd command, the gcnDatabase connection and the L_W
' plan settings with the rest of the program, and reads the same option buttons at several points.
Partial Friend Class frmDuctMitu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the estimate parts in tblBuzaiK from the dialog. Counted duct rows go to RoomID 310
    ''' or 311, and separately ordered items go to 310. When PlanNo is 80, accessory parts are added
    ''' per main part and the drawn ducts are written under their units (Syu 1). The chosen options are
    ''' then saved to tblMituSitei and the dialog closes with OK.
    ''' </summary>
    Public Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Grid row index in the counted-duct loop and list index in the separate-order loop.
        Dim intLoopCnt As Short
        ' Syu value for the current grid row, set to 1, 8 or 11 by the Select Case. It is not
        ' reset per row, so a row whose code matches no Case reuses the previous row's value, or 0
        ' on the first row.
        Dim intDBSyuCnt As Short
        Dim strCode As String
        Dim strName As String
        ' Reused twice. In the PlanNo 80 block it holds the hood checkbox state for choosing
        ' IPflg, and later it is set again from chkHood for saving.
        Dim intTugite_HoodSw As Short
        ' Set to 1 when an add-on lookup finds nothing for a plan group above 1. Together with
        ' intRetryFlg it drives the fallback loop.
        Dim intNoDataFlg As Short
        ' 0 before the fallback query against group 1 on the PES connection has been tried, 1
        ' after it.
        Dim intRetryFlg As Short
        ' 1 sends the current grid row to RoomID 311 instead of 310.
        Dim intHaigouFlg As Short
        ' Values saved to tblMituSitei, taken from the option buttons just before the save.
        Dim intTugite_FYVB As Short
        Dim intTugite_Zai As Short
        Dim intetcFYVB As Short
        ' True when tblMituSitei already holds a row, so no seed row is inserted.
        Dim flgRD As Boolean

        ' Any untrapped error jumps to PROC_ERR, where ErrMsg decides whether execution resumes
        ' after the failing statement.
        On Error GoTo PROC_ERR

        ' Both rooms are emptied first, so pressing OK again rewrites the grid rows instead of
        ' adding duplicates.
        gcmd.CommandText = "delete * from tblBuzaiK WHERE RoomID=310"
        gcmd.ExecuteNonQuery()
        gcmd.CommandText = "delete * from tblBuzaiK WHERE RoomID=311"
        gcmd.ExecuteNonQuery()

        '-------------------------------------------------------------------------
        '硬質
        '-------------------------------------------------------------------------
        For intLoopCnt = 2 To (flexDuctList.Rows.Count - 1)
            ' The loop starts at row 2, so grid rows 0 and 1 are never written. A row is written
            ' only when column 10, read through CIntSafty, is non-zero. That column becomes Daisu.
            If CIntSafty(flexDuctList(intLoopCnt, 10)) <> 0 Then
                ' Reset for every counted row, so only D25 to D30 and flagged T rows reach RoomID
                ' 311.
                intHaigouFlg = 0
                ' Column 0 holds the duct type code. Select Case takes the first Case that lists
                ' it, and that Case decides Syu and, for some codes, the room.
                Select Case flexDuctList(intLoopCnt, 0)
                    Case "D0", "D1", "D2", "D3", "D4", "N0", "N1", "N2", "N3", "N4", "H0", "H1", "F0", "F1", "F2", "F3", "S0", "S1", "X0", "Y0", "X1", "Y1", "Y2", "Y3"
                        ' Every code in this Case and in the Cases down to X30/Z30 gets Syu 1 and
                        ' stays in RoomID 310.
                        intDBSyuCnt = 1
                        '-------------------------------------------------------------------------
                        '2005/04/19 亜鉛メッキ鋼管・塩ビ管の拡大
                    Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                        intDBSyuCnt = 1
                    Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                        intDBSyuCnt = 1
                        '-------------------------------------------------------------------------
                    Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                        intDBSyuCnt = 1
                        '-------------------------------------------------------------------------
                        '2005/04/23 スパイラル管の拡大
                    Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9", "H10", "H11", "H12", "H13", "H14", "H15"
                        intDBSyuCnt = 1
                    Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                        intDBSyuCnt = 1
                    Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
                        intDBSyuCnt = 1
                    Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15"
                        intDBSyuCnt = 1
                    Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                        intDBSyuCnt = 1
                        '-------------------------------------------------------------------------
                    Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24"
                        intDBSyuCnt = 1
                        '-------------------------------------------------------------------------
                        '2005/04/05 FA用スパイラル管の追加
                    Case "D25", "D26", "D27", "D28", "D29", "D30"
                        ' D25 to D30 keep Syu 1 but set intHaigouFlg, so they are written to
                        ' RoomID 311.
                        intDBSyuCnt = 1
                        intHaigouFlg = 1
                    Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                        intDBSyuCnt = 1
                    Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                        intDBSyuCnt = 1
                    Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                        intDBSyuCnt = 1
                    Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                        intDBSyuCnt = 1
                    Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                        intDBSyuCnt = 1
                    Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                        intDBSyuCnt = 1
                    Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                        intDBSyuCnt = 1
                    Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                        intDBSyuCnt = 1
                    Case "T0", "T1", "T2", "T3", "T4", "T5", "T6", "T7", "T8", "T9", "T10"
                        ' T codes get Syu 8. The part number in column 1 is passed to GetKikiFlg_N
                        ' and then IsPAC_Buzai, and a result of 1 moves the row to RoomID 311.
                        intDBSyuCnt = 8
                        strCode = Trim(CStr(flexDuctList(intLoopCnt, 1)))
                        '2013/12/10 SV-813 モータダンパーフラグ追加 START
                        If IsPAC_Buzai(GetKikiFlg_N(strCode)) = 1 Then
                            '2013/12/10 SV-813 モータダンパーフラグ追加 END
                            intHaigouFlg = 1
                        Else
                            intHaigouFlg = 0
                        End If
                        '2005/05/07 FAY用スパイラルダクトを別扱い
                        '-------------------------------------------------------------------------
                    Case "R1"
                        ' R1 gets Syu 11 and goes to RoomID 310.
                        intDBSyuCnt = 11
                End Select

                ' Column 1 is the part number and column 2 the name. A blank value is stored as a
                ' single space, and the UPDATE's WHERE matches that same space.
                strCode = Trim(CStr(flexDuctList(intLoopCnt, 1)))
                If strCode = "" Then
                    strCode = " "
                End If
                strName = Trim(CStr(flexDuctList(intLoopCnt, 2)))
                If strName = "" Then
                    strName = " "
                End If
                ' Quotes are doubled because both values are spliced into SQL string literals. The
                ' same escaped text is used in the INSERT and in the UPDATE's WHERE, so the two
                ' statements match.
                strCode = Replace(strCode, "'", "''")
                strName = Replace(strName, "'", "''")

                ' The INSERT creates the row with its keys only. The values are filled in by the
                ' UPDATE that follows.
                If intHaigouFlg = 1 Then
                    '配管仮設計用品扱いの場合
                    gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,Syu,HinbanB,HinName) values(" & 311 & "," & intDBSyuCnt & ",'" & strCode & "','" & strName & "')"
                    gcmd.ExecuteNonQuery()
                Else
                    gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,Syu,HinbanB,HinName) values(" & 310 & "," & intDBSyuCnt & ",'" & strCode & "','" & strName & "')"
                    gcmd.ExecuteNonQuery()
                End If

                ' Example: column 10 = 3, column 4 = 2.5 and column 3 = 1200 give Syu=1, Daisu=3,
                ' Tanka=1200, Dlen=2.5 and DlenNeed=7.5.
                gcmd.CommandText = "UPDATE tblBuzaiK SET Syu=" & CStr(intDBSyuCnt)
                gcmd.CommandText = gcmd.CommandText & " ,HinbanB='" & CStr(strCode) & "'"
                gcmd.CommandText = gcmd.CommandText & " ,HinName='" & CStr(strName) & "'"
                gcmd.CommandText = gcmd.CommandText & " ,Daisu=" & CStr(CIntSafty(flexDuctList(intLoopCnt, 10)))
                ' Tanka goes through CLngSafty, while Dlen and DlenNeed go through CSngSafty, so
                ' the price is written as a whole number and the lengths keep fractions.
                gcmd.CommandText = gcmd.CommandText & " ,Tanka=" & CStr(CLngSafty(flexDuctList(intLoopCnt, 3)))
                gcmd.CommandText = gcmd.CommandText & " ,Dlen=" & CStr(CSngSafty(flexDuctList(intLoopCnt, 4)))
                ' DlenNeed is the count times the unit length, computed here rather than read from
                ' the grid.
                gcmd.CommandText = gcmd.CommandText & " ,DlenNeed=" & CStr(CIntSafty(flexDuctList(intLoopCnt, 10)) * CSngSafty(flexDuctList(intLoopCnt, 4)))

                ' The WHERE matches room, Syu and part number, so two grid rows with the same code
                ' and Syu both receive the values of the later row.
                If intHaigouFlg = 1 Then
                    '配管仮設計用品扱いの場合
                    gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & 311 & " AND Syu=" & intDBSyuCnt & " AND HinbanB='" & strCode & "'"
                Else
                    gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & 310 & " AND Syu=" & intDBSyuCnt & " AND HinbanB='" & strCode & "'"
                End If
                ' A failing UPDATE is passed over, which leaves that row with only the key columns
                ' from the INSERT. Normal error handling is restored right after.
                On Error Resume Next
                gcmd.ExecuteNonQuery()
                On Error GoTo PROC_ERR
            End If

        Next intLoopCnt

        '-------------------------------------------------------------------------
        '硬質　別途手配品
        '-------------------------------------------------------------------------
        If lstX0.Items.Count > 0 Then
            ' One RoomID 310 row is written per entry in lstX0.
            For intLoopCnt = 0 To ((lstX0.Items.Count) - 1)
                ' Every separate-order row gets a single space as its part number. The rows are
                ' told apart by HinName in the UPDATE's WHERE.
                strCode = " "
                ' The name starts from grid column 2 at the same index as the list entry. Entries
                ' X0, Y0 and Z0 then replace it with their fixed names, and other entries keep the
                ' grid name.
                strName = Trim(CStr(flexDuctList(intLoopCnt, 2)))
                If strName = "" Then
                    strName = " "
                End If
                '2005/04/19 別途手配品で各々名称を使い分ける時の処理を追加
                If lstX0.Items(intLoopCnt) = "X0" Then
                    strName = "硬質ダクト(別途手配品)"
                ElseIf lstX0.Items(intLoopCnt) = "Y0" Then
                    strName = "亜鉛ﾒｯｷ鋼管(別途手配品)"
                ElseIf lstX0.Items(intLoopCnt) = "Z0" Then
                    strName = "塩化ﾋﾞﾆｰﾙ管(別途手配品)"
                End If
                strName = Replace(strName, "'", "''")
                ' Separate-order rows use Syu 1 in RoomID 310, the same Syu and room as counted
                ' ducts.
                gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,Syu,HinbanB,HinName) values(" & 310 & "," & 1 & ",'" & strCode & "','" & strName & "')"
                gcmd.ExecuteNonQuery()
                gcmd.CommandText = "UPDATE tblBuzaiK SET Syu=" & CStr(1)
                gcmd.CommandText = gcmd.CommandText & " ,HinbanB='" & CStr(strCode) & "'"
                gcmd.CommandText = gcmd.CommandText & " ,HinName='" & CStr(strName) & "'"
                ' Each entry counts as one item with zero price and zero lengths.
                gcmd.CommandText = gcmd.CommandText & " ,Daisu=1"
                gcmd.CommandText = gcmd.CommandText & " ,Tanka=0"
                gcmd.CommandText = gcmd.CommandText & " ,Dlen=0"
                gcmd.CommandText = gcmd.CommandText & " ,DlenNeed=0"
                ' HinName is part of the match because all these rows share the same space as
                ' HinbanB.
                gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & 310 & " AND Syu=" & CStr(1) & " AND HinbanB='" & strCode & "' AND HinName='" & strName & "'"
                On Error Resume Next
                gcmd.ExecuteNonQuery()
                On Error GoTo PROC_ERR
            Next intLoopCnt
        End If

        '-------------------------------------------------------------------------
        If L_W.PlanNo = 80 Then
            ' These locals exist only inside this If block. The next PlanNo 80 block declares the
            ' same names again for its own pass.
            Dim strMainPN As String = ""
            Dim intDaisu As Short = 0
            Dim strHinbanSlave As String = ""
            Dim intDaisuSlave As Short = 0
            Dim intHontID As Short = 0
            Dim intIPflg As Short = 0
            Dim intTanka As Integer = 0
            Dim intPointChkFlg As Short = 0
            Dim intBuzaiID As Short = 0
            ' Separate commands on gcnDatabase let rdHinban stay open across its loop while
            ' cmdPoint readers and gcmd statements run inside it.
            Dim cmdHinban As New System.Data.OleDb.OleDbCommand
            cmdHinban.Connection = gcnDatabase
            Dim rdHinban As System.Data.OleDb.OleDbDataReader
            Dim cmdPoint As New System.Data.OleDb.OleDbCommand
            cmdPoint.Connection = gcnDatabase
            Dim rdPoint As System.Data.OleDb.OleDbDataReader
            Dim intOABuzaiID As Short
            Dim intEABuzaiID As Short
            Dim strOADsyu As String
            Dim strEADsyu As String
            Dim intFNFlg As Short

            ' Starting IPflg: 21 for optFYVB_0 and 22 for optFYVB_1. It stays 0 for optFYVB_2, but
            ' that choice skips the whole lookup below.
            If optFYVB_0.Checked = True Then
                intIPflg = 21
            End If
            If optFYVB_1.Checked = True Then
                intIPflg = 22
            End If

            ' Add-on rows with Syu 21 to 24 are removed in every room before the rewrite. With
            ' optFYVB_2 checked, none are written back.
            gcmd.CommandText = "delete * from tblBuzaiK WHERE Syu=21"
            gcmd.ExecuteNonQuery()
            gcmd.CommandText = "delete * from tblBuzaiK WHERE Syu=22"
            gcmd.ExecuteNonQuery()
            gcmd.CommandText = "delete * from tblBuzaiK WHERE Syu=23"
            gcmd.ExecuteNonQuery()
            gcmd.CommandText = "delete * from tblBuzaiK WHERE Syu=24"
            gcmd.ExecuteNonQuery()

            ' optFYVB_2 means no add-on parts for the continuing room piping.
            If optFYVB_2.Checked = True Then
            Else
                ' With the hood box checked, optZai_1 gives 21 or 22, optZai_2 gives 23 or 24, and
                ' any other material sets intPointChkFlg so each part's IPflg is worked out from
                ' its connections. Without the hood box, IPflg keeps its starting value.
                intPointChkFlg = 0
                If chkHood.Checked = True Then
                    intTugite_HoodSw = 1
                Else
                    intTugite_HoodSw = 0
                End If
                If intTugite_HoodSw = 1 Then
                    If optZai_1.Checked = True Then
                        If optFYVB_0.Checked = True Then
                            intIPflg = 21
                        Else
                            intIPflg = 22
                        End If
                    ElseIf optZai_2.Checked = True Then
                        If optFYVB_0.Checked = True Then
                            intIPflg = 23
                        Else
                            intIPflg = 24
                        End If
                    Else
                        intPointChkFlg = 1
                    End If
                End If

                ' Plan group 1 reads the add-on master through the PES connection, and every other
                ' group through the SP connection.
                If L_W.PlanGroupNo = 1 Then
                    gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                Else
                    gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                End If

                ' Each tblHinbanD row is one main part. Its HontID becomes the RoomID of its
                ' add-on row.
                cmdHinban.CommandText = "select * from tblHinbanD ORDER BY HontID"
                rdHinban = cmdHinban.ExecuteReader()
                If rdHinban.HasRows = False Then
                Else
                    Do While rdHinban.Read()
                        strMainPN = rdHinban("Hinban").ToString()
                        strMainPN = Replace(strMainPN, "'", "''")
                        ' intDaisu is fixed at 1, so the add-on row's Daisu equals the master's
                        ' Daisu.
                        intDaisu = 1
                        intHontID = CIntSafty(rdHinban("HontID").ToString())
                        intBuzaiID = CIntSafty(rdHinban("BuzaiID").ToString())

                        ' Runs for each main part when the hood box is checked and neither
                        ' optZai_1 nor optZai_2 is checked. It finds the partner parts on the OA
                        ' and EA connection points of this part that lead to a duct ('R'). If
                        ' several rows exist for one side, the last one read wins.
                        If intPointChkFlg = 1 Then
                            intOABuzaiID = 0
                            intEABuzaiID = 0
                            cmdPoint.CommandText = "select * from tblPointD WHERE BuzaiID=" & CStr(intBuzaiID) & " AND (SR='OA' or SR='EA') AND AiteKigou='R' ORDER BY BuzaiID"
                            rdPoint = cmdPoint.ExecuteReader()
                            If rdPoint.HasRows = False Then
                            Else
                                Do While rdPoint.Read()
                                    If rdPoint("SR").ToString() = "OA" Then
                                        intOABuzaiID = CIntSafty(rdPoint("AiteBuzaiID").ToString())
                                    End If
                                    If rdPoint("SR").ToString() = "EA" Then
                                        intEABuzaiID = CIntSafty(rdPoint("AiteBuzaiID").ToString())
                                    End If
                                Loop
                            End If
                            rdPoint.Close()

                            ' The partner's Dsyu is taken from the first tblBuzaiD row for its
                            ' BuzaiID. A partner ID of 0 leaves the Dsyu blank.
                            strOADsyu = ""
                            strEADsyu = ""
                            If intOABuzaiID <> 0 Then
                                cmdPoint.CommandText = "select * from tblBuzaiD WHERE BuzaiID=" & CStr(intOABuzaiID) & " ORDER BY BuzaiID"
                                rdPoint = cmdPoint.ExecuteReader()
                                If rdPoint.HasRows = False Then
                                Else
                                    Do While rdPoint.Read()
                                        strOADsyu = Trim(rdPoint("Dsyu").ToString())
                                        Exit Do
                                    Loop
                                End If
                                rdPoint.Close()
                            End If
                            If intEABuzaiID <> 0 Then
                                cmdPoint.CommandText = "select * from tblBuzaiD WHERE BuzaiID=" & CStr(intEABuzaiID) & " ORDER BY BuzaiID"
                                rdPoint = cmdPoint.ExecuteReader()
                                If rdPoint.HasRows = False Then
                                Else
                                    Do While rdPoint.Read()
                                        strEADsyu = Trim(rdPoint("Dsyu").ToString())
                                        Exit Do
                                    Loop
                                End If
                                rdPoint.Close()
                            End If

                            ' If AnsiLeftB(…,1) gives F or N for either side, IPflg becomes 23 or
                            ' 24, otherwise 21 or 22. Example: OA partner "F3", EA partner "D1"
                            ' and optFYVB_0 give 23.
                            intFNFlg = 0
                            If AnsiLeftB(strOADsyu, 1) = "F" Or AnsiLeftB(strOADsyu, 1) = "N" Then
                                intFNFlg = 1
                            End If
                            If AnsiLeftB(strEADsyu, 1) = "F" Or AnsiLeftB(strEADsyu, 1) = "N" Then
                                intFNFlg = 1
                            End If
                            If intFNFlg = 1 Then
                                If optFYVB_0.Checked = True Then
                                    intIPflg = 23
                                Else
                                    intIPflg = 24
                                End If
                            Else
                                If optFYVB_0.Checked = True Then
                                    intIPflg = 21
                                Else
                                    intIPflg = 22
                                End If
                            End If
                        End If

                        ' First query: plan group, main part and IPflg. For group 1, an empty
                        ' result simply ends the loop with no add-on part. For a higher group, the
                        ' loop checks whether the main part exists in that group under any IPflg;
                        ' if it does, the loop stops with no add-on part. If it does not, the loop
                        ' retries once on the PES connection with GroupNo 1 and the same IPflg.
                        intNoDataFlg = 0
                        intRetryFlg = 0
                        strHinbanSlave = ""
                        intDaisuSlave = 0
                        gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate  WHERE GroupNo=" & CStr(L_W.PlanGroupNo) & " AND MainPN='" & strMainPN & "' AND IPflg=" & CStr(intIPflg) & " ORDER BY MainPN"
                        Do
                            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
                            If gdbRDMstHinAuto.HasRows = False Then
                                If L_W.PlanGroupNo > 1 Then
                                    intNoDataFlg = 1
                                End If
                            Else
                                Do While gdbRDMstHinAuto.Read()
                                    ' Only the first matching master row is used. Its Hinban_Slave
                                    ' and Daisu become the add-on part and its count.
                                    strHinbanSlave = gdbRDMstHinAuto("Hinban_Slave").ToString()
                                    intDaisuSlave = CIntSafty(gdbRDMstHinAuto("Daisu").ToString())
                                    Exit Do
                                Loop
                            End If
                            gdbRDMstHinAuto.Close()

                            If intNoDataFlg = 1 Then
                                ' Checks whether the main part has any entry in this group at all.
                                ' A hit clears the flag, which ends the loop without using a slave
                                ' part.
                                gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate  WHERE GroupNo=" & CStr(L_W.PlanGroupNo) & " AND MainPN='" & strMainPN & "' ORDER BY MainPN"
                                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
                                If gdbRDMstHinAuto.HasRows = False Then
                                Else
                                    Do While gdbRDMstHinAuto.Read()
                                        intNoDataFlg = 0
                                        intRetryFlg = 0
                                        Exit Do
                                    Loop
                                End If
                                gdbRDMstHinAuto.Close()
                            End If

                            If intNoDataFlg = 1 Then
                                If intRetryFlg = 0 Then
                                    intNoDataFlg = 0
                                    intRetryFlg = 1
                                    ' Example: plan group 2 and a main part missing from the SP
                                    ' master lead to a second pass against the PES master with
                                    ' GroupNo 1. A row found there supplies the add-on part.
                                    gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                                    gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate  WHERE GroupNo=" & CStr(1) & " AND MainPN='" & strMainPN & "' AND IPflg=" & CStr(intIPflg) & " ORDER BY MainPN"
                                Else
                                    ' A second pass that still finds nothing restores the SP
                                    ' connection and gives up on this main part.
                                    gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                                    intNoDataFlg = 0
                                    intRetryFlg = 0
                                    Exit Do
                                End If
                            Else
                                Exit Do
                            End If
                        Loop

                        ' The retry may have left the command on the PES connection, so the
                        ' group's own connection is set again before the next main part.
                        If L_W.PlanGroupNo = 1 Then
                            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                        Else
                            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                        End If
                        intNoDataFlg = 0
                        intRetryFlg = 0

                        ' A row is written only when a slave part was found. SetHinmeiTanka
                        ' supplies the name in strName; Tanka is stored as 0.
                        If strHinbanSlave <> "" Then
                            SetHinmeiTanka(strHinbanSlave, intTanka, strName)
                            strHinbanSlave = Replace(strHinbanSlave, "'", "''")
                            strName = Replace(strName, "'", "''")
                            ' The add-on row belongs to the main part's room (HontID), with the
                            ' chosen IPflg as its Syu.
                            gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,Syu,HinbanB,HinName) values(" & CStr(intHontID) & "," & CStr(intIPflg) & ",'" & strHinbanSlave & "','" & strName & "')"
                            gcmd.ExecuteNonQuery()
                            gcmd.CommandText = "UPDATE tblBuzaiK SET Syu=" & CStr(intIPflg)
                            gcmd.CommandText = gcmd.CommandText & " ,HinbanB='" & strHinbanSlave & "'"
                            gcmd.CommandText = gcmd.CommandText & " ,HinName='" & strName & "'"
                            ' Daisu is 1 times the master count. Example: a master Daisu of 2
                            ' gives Daisu=2.
                            gcmd.CommandText = gcmd.CommandText & " ,Daisu=" & CStr(intDaisu * intDaisuSlave)
                            gcmd.CommandText = gcmd.CommandText & " ,Tanka=0"
                            gcmd.CommandText = gcmd.CommandText & " ,Dlen=0"
                            gcmd.CommandText = gcmd.CommandText & " ,DlenNeed=0"
                            ' The match includes the name, so two add-on rows in one room with the
                            ' same part number and Syu are updated together only if their names
                            ' also match.
                            gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & CStr(intHontID) & " AND Syu=" & CStr(intIPflg) & " AND HinbanB='" & strHinbanSlave & "' AND HinName='" & strName & "'"
                            On Error Resume Next
                            gcmd.ExecuteNonQuery()
                            On Error GoTo PROC_ERR
                        End If
                    Loop
                End If
                rdHinban.Close()
            End If
        Else
        End If
        '-------------------------------------------------------------------------

        '-------------------------------------------------------------------------
        If L_W.PlanNo = 80 Then
            ' Second add-on pass, for the other piping. It works like the pass above but uses
            ' IPflg 41 or 42, with no hood or connection-point choice.
            Dim strMainPN As String = ""
            Dim intDaisu As Short = 0
            Dim strHinbanSlave As String = ""
            Dim intDaisuSlave As Short = 0
            Dim intHontID As Short = 0
            Dim intIPflg As Short = 0
            Dim intTanka As Integer = 0
            Dim intPointChkFlg As Short = 0
            Dim intBuzaiID As Short = 0
            Dim cmdHinban As New System.Data.OleDb.OleDbCommand
            cmdHinban.Connection = gcnDatabase
            Dim rdHinban As System.Data.OleDb.OleDbDataReader
            Dim cmdPoint As New System.Data.OleDb.OleDbCommand
            cmdPoint.Connection = gcnDatabase

            ' optetcFYVB_0 gives 41 and optetcFYVB_1 gives 42.
            If optetcFYVB_0.Checked = True Then
                intIPflg = 41
            End If
            If optetcFYVB_1.Checked = True Then
                intIPflg = 42
            End If

            ' Syu 41 and 42 rows are cleared in every room before this pass rewrites them.
            gcmd.CommandText = "delete * from tblBuzaiK WHERE Syu=41"
            gcmd.ExecuteNonQuery()
            gcmd.CommandText = "delete * from tblBuzaiK WHERE Syu=42"
            gcmd.ExecuteNonQuery()

            ' optetcFYVB_2 means no add-on parts for the other piping.
            If optetcFYVB_2.Checked = True Then
            Else
                If L_W.PlanGroupNo = 1 Then
                    gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                Else
                    gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                End If

                cmdHinban.CommandText = "select * from tblHinbanD ORDER BY HontID"
                rdHinban = cmdHinban.ExecuteReader()
                If rdHinban.HasRows = False Then
                Else
                    Do While rdHinban.Read()
                        strMainPN = rdHinban("Hinban").ToString()
                        strMainPN = Replace(strMainPN, "'", "''")
                        intDaisu = 1
                        intHontID = CIntSafty(rdHinban("HontID").ToString())
                        intBuzaiID = CIntSafty(rdHinban("BuzaiID").ToString())

                        intNoDataFlg = 0
                        intRetryFlg = 0
                        strHinbanSlave = ""
                        intDaisuSlave = 0
                        ' Same fallback as the first pass: a miss in a higher group falls back to
                        ' the PES master with GroupNo 1, unless the main part exists in its own
                        ' group under another IPflg.
                        gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate  WHERE GroupNo=" & CStr(L_W.PlanGroupNo) & " AND MainPN='" & strMainPN & "' AND IPflg=" & CStr(intIPflg) & " ORDER BY MainPN"
                        Do
                            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
                            If gdbRDMstHinAuto.HasRows = False Then
                                If L_W.PlanGroupNo > 1 Then
                                    intNoDataFlg = 1
                                End If
                            Else
                                Do While gdbRDMstHinAuto.Read()
                                    strHinbanSlave = gdbRDMstHinAuto("Hinban_Slave").ToString()
                                    intDaisuSlave = CIntSafty(gdbRDMstHinAuto("Daisu").ToString())
                                    Exit Do
                                Loop
                            End If
                            gdbRDMstHinAuto.Close()

                            If intNoDataFlg = 1 Then
                                gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate  WHERE GroupNo=" & CStr(L_W.PlanGroupNo) & " AND MainPN='" & strMainPN & "' ORDER BY MainPN"
                                gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
                                If gdbRDMstHinAuto.HasRows = False Then
                                Else
                                    Do While gdbRDMstHinAuto.Read()
                                        intNoDataFlg = 0
                                        intRetryFlg = 0
                                        Exit Do
                                    Loop
                                End If
                                gdbRDMstHinAuto.Close()
                            End If

                            If intNoDataFlg = 1 Then
                                If intRetryFlg = 0 Then
                                    intNoDataFlg = 0
                                    intRetryFlg = 1
                                    gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                                    gcmdMstHinAuto.CommandText = "select * from tblHinAddEstimate  WHERE GroupNo=" & CStr(1) & " AND MainPN='" & strMainPN & "' AND IPflg=" & CStr(intIPflg) & " ORDER BY MainPN"
                                Else
                                    gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                                    intNoDataFlg = 0
                                    intRetryFlg = 0
                                    Exit Do
                                End If
                            Else
                                Exit Do
                            End If
                        Loop

                        ' The command goes back to the plan group's own connection after a
                        ' possible PES retry.
                        If L_W.PlanGroupNo = 1 Then
                            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
                        Else
                            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
                        End If
                        intNoDataFlg = 0
                        intRetryFlg = 0

                        ' Rows are written only when a slave part was found, with price and
                        ' lengths set to 0.
                        If strHinbanSlave <> "" Then
                            SetHinmeiTanka(strHinbanSlave, intTanka, strName)
                            strHinbanSlave = Replace(strHinbanSlave, "'", "''")
                            strName = Replace(strName, "'", "''")
                            gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,Syu,HinbanB,HinName) values(" & CStr(intHontID) & "," & CStr(intIPflg) & ",'" & strHinbanSlave & "','" & strName & "')"
                            gcmd.ExecuteNonQuery()
                            gcmd.CommandText = "UPDATE tblBuzaiK SET Syu=" & CStr(intIPflg)
                            gcmd.CommandText = gcmd.CommandText & " ,HinbanB='" & strHinbanSlave & "'"
                            gcmd.CommandText = gcmd.CommandText & " ,HinName='" & strName & "'"
                            gcmd.CommandText = gcmd.CommandText & " ,Daisu=" & CStr(intDaisu * intDaisuSlave)
                            gcmd.CommandText = gcmd.CommandText & " ,Tanka=0"
                            gcmd.CommandText = gcmd.CommandText & " ,Dlen=0"
                            gcmd.CommandText = gcmd.CommandText & " ,DlenNeed=0"
                            gcmd.CommandText = gcmd.CommandText & " WHERE RoomID=" & CStr(intHontID) & " AND Syu=" & CStr(intIPflg) & " AND HinbanB='" & strHinbanSlave & "' AND HinName='" & strName & "'"
                            On Error Resume Next
                            gcmd.ExecuteNonQuery()
                            On Error GoTo PROC_ERR
                        End If
                    Loop
                End If
                rdHinban.Close()
            End If
        Else
        End If
        '-------------------------------------------------------------------------

        ' A free design's drawn ducts (tblBuzaiD 'R' with a length), one row each under its unit (RoomID its HontID,
        ' Syu 1 ﾀﾞｸﾄ) as 010's ダクト総長 and 016's special lines read them: HinbanB the code and size in mm, DlenNeed the length.
        If L_W.PlanNo = 80 Then
            ' RoomID<300 limits the delete to unit rooms, so the Syu 1 rows just written to RoomID
            ' 310 survive.
            gcmd.CommandText = "delete * from tblBuzaiK WHERE RoomID<300 AND Syu=1"
            gcmd.ExecuteNonQuery()
            ' The reader on gcnDatabase stays open while gcmd inserts one row per drawn duct.
            Dim rdDuct As System.Data.OleDb.OleDbDataReader = New System.Data.OleDb.OleDbCommand("select * from tblBuzaiD WHERE Kigou='R' AND Dlen>0 ORDER BY BuzaiID", gcnDatabase).ExecuteReader()
            Do While rdDuct.Read()
                ' Sizes are converted to mm by ×1000 and rounded by CInt. An A1 duct with DsizeW
                ' 0.3 and DsizeH 0.2 gives "A1-300-200". Any other type, such as D1 with Dsize
                ' 0.15, gives "D1-150".
                strCode = Trim(rdDuct("Dsyu").ToString()) & "-" & IIf(Trim(rdDuct("Dsyu").ToString()) = "A1", CInt(CSngSafty(rdDuct("DsizeW").ToString()) * 1000) & "-" & CInt(CSngSafty(rdDuct("DsizeH").ToString()) * 1000), CStr(CInt(CSngSafty(rdDuct("Dsize").ToString()) * 1000)))
                ' The ? markers are positional under OleDb, so the parameters must be added in
                ' column order: RoomID, HinbanB, HinName, Dlen, DlenNeed.
                gcmd.CommandText = "INSERT INTO tblBuzaiK (RoomID,Syu,HinbanB,HinName,Daisu,Dlen,DlenNeed) values(?,1,?,?,1,?,?)"
                ' Parameters are cleared before and after each insert, so no stale values reach
                ' this insert or the string-built statements later.
                gcmd.Parameters.Clear()
                gcmd.Parameters.AddWithValue("@RoomID", CIntSafty(rdDuct("HontID").ToString()))
                gcmd.Parameters.AddWithValue("@HinbanB", strCode)
                gcmd.Parameters.AddWithValue("@HinName", Trim(rdDuct("Name").ToString()))
                gcmd.Parameters.AddWithValue("@Dlen", CSngSafty(rdDuct("Dlen").ToString()))
                gcmd.Parameters.AddWithValue("@DlenNeed", CSngSafty(rdDuct("Dlen").ToString()))
                gcmd.ExecuteNonQuery()
                gcmd.Parameters.Clear()
            Loop
            rdDuct.Close()
        End If

        'チェックボックスの続き
        '-------------------------------------------------------------------------
        intTugite_FYVB = 0          '続き配管ルーム配管（ＦｏｏｒＹ）
        ' optZai_1 is stored as 3 and optZai_2 as 2.
        intTugite_Zai = 0           '続き配管ルーム配管（材料）
        intTugite_HoodSw = 0        '続き配管ルーム配管（フード用のELボタン）

        '2005/04/07
        intetcFYVB = 0              '続き配管ルーム配管（その他配管　ＦｏｏｒＹ
        '-------------------------------------------------------------------------
        '続き配管ルーム配管（Foor/Y）
        If optFYVB_0.Checked = True Then
            ' 0, 1 or 2 follows the checked FYVB option. If none of the three is checked, the
            ' value stays 0.
            intTugite_FYVB = 0
        End If
        If optFYVB_1.Checked = True Then
            intTugite_FYVB = 1
        End If
        If optFYVB_1.Checked = True Then
            intTugite_FYVB = 1
        End If
        If optFYVB_2.Checked = True Then
            intTugite_FYVB = 2
        End If
        '-------------------------------------------------------------------------
        '続き配管ルーム配管（材料）
        If optZai_0.Checked = True Then
            intTugite_Zai = 0
        End If
        If optZai_1.Checked = True Then
            intTugite_Zai = 3
        End If
        If optZai_2.Checked = True Then
            intTugite_Zai = 2
        End If
        '-------------------------------------------------------------------------
        'フード用のELボタン
        If chkHood.Checked = True Then
            intTugite_HoodSw = 1
        Else
            intTugite_HoodSw = 0
        End If

        '-------------------------------------------------------------------------
        '配管仮設計チェック
        '-------------------------------------------------------------------------
        '続き配管ルーム配管（その他配管　Foor/Y）
        If optetcFYVB_0.Checked = True Then
            ' 0, 1 or 2 follows the checked option for the other piping.
            intetcFYVB = 0
        End If
        If optetcFYVB_1.Checked = True Then
            intetcFYVB = 1
        End If
        If optetcFYVB_2.Checked = True Then
            intetcFYVB = 2
        End If

        ' Checks whether the settings table has a row, because the UPDATE below only changes
        ' existing rows.
        gcmd.CommandText = "select * from tblMituSitei"
        gdbRD = gcmd.ExecuteReader()
        flgRD = gdbRD.HasRows
        gdbRD.Close()
        If flgRD = False Then
            gcmd.Parameters.Clear()
            ' A seed row is inserted when the table is empty, so the UPDATE has a row to change.
            gcmd.CommandText = "INSERT INTO tblMituSitei (Tugite_FYVB) VALUES (0)"
            gcmd.ExecuteNonQuery()
            '2006/04/04 追加start
            If gIni.intTaxFlg = 1 Then
                ' The first time the settings row is created, the tax display flag follows
                ' intTaxFlg.
                gIni.intTaxDispFlg = 1
            Else
                gIni.intTaxDispFlg = 0
            End If
            '2006/04/04 追加end
        End If

        ' The UPDATE has no WHERE, so every row in tblMituSitei receives these four values.
        gcmd.CommandText = "UPDATE tblMituSitei SET Tugite_FYVB=" & CStr(intTugite_FYVB) & ", Tugite_Zai=" & CStr(intTugite_Zai) & ", Tugite_HoodSw=" & CStr(intTugite_HoodSw) & ", etcFYVB=" & CStr(intetcFYVB)
        gcmd.ExecuteNonQuery()

        ' Returning OK tells the caller that tblBuzaiK and tblMituSitei were rewritten.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

        ' Keeps normal completion from running into the error handler.
        Exit Sub

PROC_ERR:
        ' When ErrMsg returns True, execution continues at the statement after the one that
        ' failed. Otherwise the handler is switched off and the sub ends.
        If ErrMsg(Err.Number, "cmdOK_Click") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Sub

End Class
