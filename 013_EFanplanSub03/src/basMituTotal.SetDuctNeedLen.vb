' Fills the needed-length grid from the drawn duct records, then turns each listed length into
' piece quantities, prices and joint counts on the duct list grid. Records go from tblBuzaiD into
' flexNeedLen and into the per-size lists that GetTargetobj_lst returns. Pieces go from tblDuctHin
' into flexDuctList rows, and each listed length is solved through flexWork, where CalcDuctHon
' leaves its chosen counts in row 1. The tblCon_N, tblCon_N2 and tblCon_S counters are module
' state that SetTugite reads later, so they are cleared first and only added to here.
Option Strict Off
Option Explicit On

Partial Module basMituTotal

    ''' <summary>
    ''' 必要ダクト長さ (frmDuctMitu.flexNeedLen) from the drawn ducts (tblBuzaiD 'R' with a length): each adds its
    ''' length in its kind's row and its size's column (2-9: φ300 to φ50), and an N or S kind lists it by size. Then,
    ''' as 019's SetDuctMitu_09 does, each needed length takes its kind's pieces of that size (tblDuctHin, those the
    ''' plan group's DuctFlg marks, else group 1's) at their master prices, and each listed length the cheapest mix
    ''' of them (CalcDuctHon) as the automatic quantity and amount (6/7), its pieces less one as joints (tblCon_*).
    ''' A piece that SetDuctMitu took from the stored rows keeps its row and 前回設定値. The joint options are set as
    ''' 019 sets them; without stored rows 修正入力値 takes the automatic values and their joints (SetTugite).
    ''' Get_HyousiData calls it after SetDuctMitu when mintDuctCalcSw is 1.
    ''' </summary>
    Public Sub SetDuctNeedLen()
        Dim k, h, g, i1, n, intmm, intJag2, intRow As Short
        Dim strSyu As String
        Dim blnPrev, blnSitei As Boolean
        Dim intFYVBParam, intZai, intHood As Integer
        Dim sngLen, workDbl As Single
        Dim workDbl1 As Integer
        Dim intFYVB As Short
        Dim strFlg(1) As String
        Dim objLst As Object = Nothing
        Dim objID As Object = Nothing
        Dim arrRow(15) As Short
        Dim arrLen(15) As Single
        Dim arrFigure(15) As Integer
        Dim arrMax(15) As Single
        Dim rdDuct As OleDb.OleDbDataReader

        On Error GoTo ERRORHANDLER

        ' Taken before any piece row is added, so it tells whether SetDuctMitu left rows past the
        ' first two; the choice of ending at the bottom rests on it.
        blnPrev = frmDuctMitu.flexDuctList.Rows.Count > 2
        ' The joint counters are only ever added to below and are read by SetTugite, so without
        ' this reset the joints of an earlier run would be counted again.
        For i1 = 0 To 7
            tblCon_N(i1) = 0
            tblCon_N2(i1) = 0
            tblCon_S(i1) = 0
        Next i1
        ' Rows with Kigou R and a positive length, in BuzaiID order, which is also the order their
        ' lengths enter the per-size lists.
        rdDuct = New OleDb.OleDbCommand("select * from tblBuzaiD WHERE Kigou='R' AND Dlen>0 ORDER BY BuzaiID", gcnDatabase).ExecuteReader()
        Do While rdDuct.Read()
            strSyu = Trim(rdDuct("Dsyu").ToString())
            ' The stored size is scaled by 1000 to a whole number, so 0.1 gives 100.
            intmm = CInt(CSngSafty(rdDuct("Dsize").ToString()) * 1000)
            ' A size outside the list gives IndexOf -1 and so h = 1, which the check below
            ' rejects; 100 gives index 5 and column 7.
            h = Array.IndexOf(New Short() {300, 250, 200, 150, 125, 100, 75, 50}, intmm) + 2
            ' Searches column 0 from row 1 for the kind; a kind with no row gives a result that
            ' fails the k > 0 test, and its length is dropped.
            k = frmDuctMitu.flexNeedLen.FindRow(strSyu, 1, 0, False, True, False)
            If h >= 2 And k > 0 Then
                frmDuctMitu.flexNeedLen.Item(k, h) = CSngSafty(frmDuctMitu.flexNeedLen.Item(k, h)) + CSngSafty(rdDuct("Dlen").ToString())
                ' This second size order (150, 125, 100, 50, 75, 200, 250, 300) is the slot order
                ' of the tblCon counters and of the per-size lists, so 100 maps to slot 2.
                If GetTargetobj_lst(strSyu, Array.IndexOf(New Short() {150, 125, 100, 50, 75, 200, 250, 300}, intmm), objLst, objID) Then
                    objLst.Items.Add(CSngSafty(rdDuct("Dlen").ToString()))
                    objID.Items.Add(CIntSafty(rdDuct("BuzaiID").ToString()))
                End If
            End If
        Loop
        rdDuct.Close()

        ' Slot 0 gets the plan group's DuctFlg (SP database unless the group is 1) and slot 1 gets
        ' group 1's from the PES database; each is later pasted into the tblDuctHin query as a
        ' column name.
        For i1 = 0 To 1
            gcmdMstHinAuto.Connection = IIf(i1 = 0 And L_W.PlanGroupNo <> 1, gcnMstHinAutoSPDatabase, gcnMstHinAutoPESDatabase)
            gcmdMstHinAuto.Parameters.Clear()
            gcmdMstHinAuto.Parameters.AddWithValue("@GroupNo", IIf(i1 = 0, L_W.PlanGroupNo, 1))
            gcmdMstHinAuto.CommandText = "select DuctFlg from tblHinGroupName_ACHRate WHERE GroupNo=? ORDER BY RecNo"
            ' Appending an empty string makes a query that finds no row give an empty string
            ' instead of Nothing.
            strFlg(i1) = gcmdMstHinAuto.ExecuteScalar() & ""
            gcmdMstHinAuto.Parameters.Clear()
        Next i1

        For k = 1 To frmDuctMitu.flexNeedLen.Rows.Count - 1
            For h = 2 To 9
                If CSngSafty(frmDuctMitu.flexNeedLen.Item(k, h)) <> 0 Then
                    strSyu = Trim(frmDuctMitu.flexNeedLen.Item(k, 0))
                    intmm = New Short() {300, 250, 200, 150, 125, 100, 75, 50}(h - 2)
                    ' g counts the pieces found for this kind and size; arrRow(0) to arrRow(g - 1)
                    ' hold their grid rows in ascending Dlen order, capped at 16 because the
                    ' arrays have 16 slots.
                    g = 0
                    For i1 = 0 To 1
                        gcmdMst.Parameters.Clear()
                        gcmdMst.Parameters.AddWithValue("@Syu", strSyu)
                        gcmdMst.Parameters.AddWithValue("@Code", intmm)
                        gcmdMst.CommandText = "select * from tblDuctHin WHERE Syu=? AND Code=? AND " & strFlg(i1) & "=1 ORDER BY Dlen,ID"
                        gdbRDMst = gcmdMst.ExecuteReader
                        Do While gdbRDMst.Read() And g < 16
                            ' The search starts at row 2 in column 1, so a piece already listed is
                            ' updated in place and keeps its row; otherwise a row is appended.
                            intRow = frmDuctMitu.flexDuctList.FindRow(gdbRDMst("Hinban").ToString, 2, 1, False, True, False)
                            If intRow < 2 Then
                                intRow = frmDuctMitu.flexDuctList.Rows.Count
                                frmDuctMitu.flexDuctList.Rows.Count = intRow + 1
                            End If
                            frmDuctMitu.flexDuctList.Item(intRow, 0) = strSyu
                            frmDuctMitu.flexDuctList.Item(intRow, 1) = gdbRDMst("Hinban").ToString
                            frmDuctMitu.flexDuctList.Item(intRow, 2) = gdbRDMst("Hinmei2").ToString
                            frmDuctMitu.flexDuctList.Item(intRow, 4) = gdbRDMst("Dlen").ToString
                            frmDuctMitu.flexDuctList.Item(intRow, 5) = gdbRDMst("Code").ToString
                            arrRow(g) = intRow
                            g = g + 1
                        Loop
                        gdbRDMst.Close()
                        gcmdMst.Parameters.Clear()
                        ' Group 1's pieces are tried only when the plan group's flag finds none
                        ' for this kind and size.
                        If g > 0 Then Exit For
                    Next i1
                    ' Longest piece first, as 019 lays the block out for CalcDuctHon.
                    For i1 = 0 To g - 1
                        ' Column 3 gets the master price as text with thousands separators;
                        ' CLngSafty reads it back below as the piece's cost.
                        frmDuctMitu.flexDuctList.Item(arrRow(i1), 3) = Format(GetTanka(frmDuctMitu.flexDuctList.Item(arrRow(i1), 1)), "###,##0")
                        arrLen(g - 1 - i1) = CSngSafty(frmDuctMitu.flexDuctList.Item(arrRow(i1), 4))
                    Next i1
                    If g > 0 AndAlso GetTargetobj_lst(strSyu, Array.IndexOf(New Short() {150, 125, 100, 50, 75, 200, 250, 300}, intmm), objLst, objID) Then
                        For Each objLen As Object In objLst.Items
                            sngLen = CSngSafty(objLen)
                            workDbl = sngLen
                            ' -Int(-x) rounds up, so 2.3 gives 3.
                            workDbl1 = -Int(-1 * workDbl)
                            intFYVB = 0
                            For i1 = 0 To g - 1
                                ' arrFigure follows the longest-first order of arrLen, so slot i1
                                ' reads the price on the row at arrRow(g - 1 - i1).
                                arrFigure(i1) = CLngSafty(frmDuctMitu.flexDuctList.Item(arrRow(g - 1 - i1), 3))
                                If arrFigure(i1) <> 0 Then intFYVB = 1
                                ' arrMax bounds how many of each piece a mix may use: 1 when one
                                ' piece covers the length, else the quotient rounded, e.g. length
                                ' 5 with piece 2 gives Int(2.5) + 1 = 3.
                                If workDbl <= arrLen(i1) Then
                                    arrMax(i1) = 1
                                ElseIf ((workDbl / arrLen(i1)) - (workDbl1 Mod arrLen(i1))) = 0 Then
                                    arrMax(i1) = Int(workDbl / arrLen(i1))
                                Else
                                    arrMax(i1) = Int(workDbl / arrLen(i1)) + 1
                                End If
                            Next i1
                            ' When every price is zero, or GetPriceCheckFlg is 1 for this kind and
                            ' size, each piece is weighed by its length times 1000 instead of its
                            ' price.
                            If GetPriceCheckFlg(strSyu, intmm) = 1 Then intFYVB = 0
                            If intFYVB = 0 Then
                                For i1 = 0 To g - 1
                                    arrFigure(i1) = arrLen(i1) * 1000
                                Next i1
                            End If
                            ' Cutting to one row and growing back to two empties row 1 before each
                            ' listed length, so CalcDuctHon's counts, one per piece slot, start
                            ' fresh.
                            frmDuctMitu.flexWork.Rows.Count = 1
                            frmDuctMitu.flexWork.Rows.Count = 2
                            frmDuctMitu.flexWork.Cols.Count = 15
                            intJag2 = 1
                            CalcDuctHon(g, sngLen, intJag2, arrLen, arrFigure, arrMax, 0)
                            n = 0
                            For i1 = 0 To g - 1
                                intRow = arrRow(g - 1 - i1)
                                ' Result slot i1 maps back to the row at arrRow(g - 1 - i1).
                                ' Column 6 sums over all listed lengths of the size and column 7
                                ' is recomputed from that sum, e.g. price 1,200 and 3 pieces give
                                ' 3,600.
                                If CIntSafty(frmDuctMitu.flexWork.Item(1, i1)) <> 0 Then
                                    frmDuctMitu.flexDuctList.Item(intRow, 6) = CIntSafty(frmDuctMitu.flexDuctList.Item(intRow, 6)) + CIntSafty(frmDuctMitu.flexWork.Item(1, i1))
                                    frmDuctMitu.flexDuctList.Item(intRow, 7) = Format(CLngSafty(frmDuctMitu.flexDuctList.Item(intRow, 3)) * CIntSafty(frmDuctMitu.flexDuctList.Item(intRow, 6)), "###,##0")
                                    n = n + CIntSafty(frmDuctMitu.flexWork.Item(1, i1))
                                End If
                            Next i1
                            ' n pieces take n - 1 joints (SetTugite reads them by size: S, N2, other N).
                            If n > 1 Then
                                ' Example: 2 of one piece and 1 of another make n = 3, so 2 joints
                                ' go into this size's slot.
                                i1 = Array.IndexOf(New Short() {150, 125, 100, 50, 75, 200, 250, 300}, intmm)
                                If Left(strSyu, 1) = "S" Then
                                    tblCon_S(i1) = tblCon_S(i1) + n - 1
                                ElseIf strSyu = "N2" Then
                                    tblCon_N2(i1) = tblCon_N2(i1) + n - 1
                                Else
                                    tblCon_N(i1) = tblCon_N(i1) + n - 1
                                End If
                            End If
                        Next objLen
                    End If
                End If
            Next h
        Next k

        ' The joint options as 019 sets them: the stored ones (tblMituSitei), else the plan group's defaults.
        gcmd.CommandText = "select * from tblMituSitei"
        gdbRD = gcmd.ExecuteReader
        ' Only the first stored row is read; intHood is set from nowhere else, so without stored
        ' rows the hood box ends unchecked.
        blnSitei = gdbRD.Read()
        If blnSitei Then
            intFYVBParam = CLngSafty(gdbRD("Tugite_FYVB").ToString)
            intZai = CLngSafty(gdbRD("Tugite_Zai").ToString)
            intHood = CIntSafty(gdbRD("Tugite_HoodSw").ToString)
        End If
        gdbRD.Close()
        If Not blnSitei Then
            gcmdMstHinAuto.Connection = IIf(L_W.PlanGroupNo = 1, gcnMstHinAutoPESDatabase, gcnMstHinAutoSPDatabase)
            gcmdMstHinAuto.Parameters.Clear()
            gcmdMstHinAuto.Parameters.AddWithValue("@GroupNo", L_W.PlanGroupNo)
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=? ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            If gdbRDMstHinAuto.Read() Then
                intFYVBParam = CLngSafty(gdbRDMstHinAuto("TugiteFYVB").ToString)
                intZai = CLngSafty(gdbRDMstHinAuto("TugiteAuto").ToString)
            End If
            gdbRDMstHinAuto.Close()
            gcmdMstHinAuto.Parameters.Clear()
        End If
        ' A value not listed here checks no option and leaves the form's current choice; when
        ' neither source gives a row the values stay 0, which checks optFYVB_0 and optZai_0.
        If intFYVBParam = 0 Then frmDuctMitu.optFYVB_0.Checked = True
        If intFYVBParam = 1 Then frmDuctMitu.optFYVB_1.Checked = True
        If intFYVBParam = 2 Then frmDuctMitu.optFYVB_2.Checked = True
        If intZai = 0 Then frmDuctMitu.optZai_0.Checked = True
        ' Stored value 3 selects the second material option and 2 the third, the same mapping
        ' SetTugite reads back into its intZai.
        If intZai = 3 Then frmDuctMitu.optZai_1.Checked = True
        If intZai = 2 Then frmDuctMitu.optZai_2.Checked = True
        frmDuctMitu.chkHood.Checked = (intHood = 1)

        ' SetTugite treats rows 1 to intLEnd as duct rows and puts joint rows after them, so this
        ' has to be set before either ending runs.
        intLEnd = frmDuctMitu.flexDuctList.Rows.Count - 1
        If blnPrev Then
            Call CalcDuctKin()
        Else
            frmDuctMitu.cmdCopy_Click(frmDuctMitu.cmdCopy_0, New System.EventArgs())
        End If
        Exit Sub

ERRORHANDLER:
        ' When ErrMsg returns True the run goes on at the statement after the one that failed;
        ' otherwise the routine ends there.
        If ErrMsg(Err.Number, "SetDuctNeedLen") Then
            Resume Next
        End If
    End Sub

End Module
