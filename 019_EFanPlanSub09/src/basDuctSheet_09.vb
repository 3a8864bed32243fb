' Rebuilds the duct sheet data for a plan. For plan numbers of 50 or more, it loads the unit,
' part, point and connection tables into frmMain's grids and copies values from each unit's
' matching part row into that unit row. It then runs the duct calculation for each qualifying
' unit. Shared state lives in the frmMain grids and buttons and in the public arrays below, which
' keep their values between calls. Units and parts must be loaded before the cross-fill and sort,
' and parts and points before ChkChamber_SubNo.
Partial Module basDuctSheet_09

    ''' <summary>
    ''' Public module fields keep their values between calls for the life of the program.
    ''' </summary>
    Public intLEnd As Short
    'ট
    ' Joint counts per group: 0-6 for SetTugite_09, 0-9 for 013's SetTugite that frmDuctMitu.cmdCopy_Click runs
    Public intT50(9) As Short
    Public intT100(9) As Short
    Public intT125(9) As Short
    Public intT150(9) As Short
    Public intT75(9) As Short
    Public intT200(9) As Short
    Public intT250(9) As Short
    Public intT300(9) As Short
    Public tblCon_S(7) As Short
    Public tblCon_N(7) As Short
    Public tblCon_N2(7) As Short

    ' '' <summary>
    ' '' ̂i[i}usj
    ' '' </summary>
    Public Function DuctDataCreate() As Boolean
        Dim r As Short

        ' Errors in the steps before the tblBukken read go to ErrorHandler, which resumes at the
        ' statement after the one that failed.
        On Error GoTo ErrorHandler

        ' Set to True here; the early exits set it to False when a table fails to load.
        DuctDataCreate = True

        'ݒľvZ(ݒừl Bv)
        SetMathMethod()
        ' Cuts flexDuctSN down to one row for every plan, so a plan number below 50 ends with this
        ' grid cleared and a True result.
        frmMain.flexDuctSN.Rows.Count = 1
        '----@2010.02.07@----------------------
        If L_W.PlanNo >= 50 Then
            'ԑΉ=True
            Dim strKikiA As String = "" '@
            Dim strKikiS As String = "" '@
            Dim strKikiR As String = "" '@
            Dim dblZuAP(9) As Double '
            Dim dblZuW(9) As Double '
            Dim dblZuH(9) As Double '
            Dim dblZuA(9) As Double '
            Dim dblZuR(9) As Double '
            Dim intGd(3) As Short '@O[v
            Dim strASR(3) As String  '‘fCAعRC[hzϐ
            Dim strKouji(10) As String 'H@
            Dim strHinban(300) As Short 'i
            Dim strPointID(9) As String '|Cg
            '@.Add 2009.01.21Fݒ̊l
            Dim fm As System.Windows.Forms.Form
            '.Add End
            fm = frmMain 'Dummy add 2009.09.24

            Dim ii As Short
            Dim flgWSUS1 As Short '@.Add 2009.05.29
            ' Errors while reading tblBukken are skipped until the On Error GoTo 0 below.
            On Error Resume Next
            '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
            'tblBukken̊߂袎擾@.Add 2010.07.29
            gcmd.CommandText = "select * from tblBukken"
            gdbRD = gcmd.ExecuteReader()
            If gdbRD.HasRows = False Then
                'Ȃ΃f̒lŐݒ
            Else
                ' Every row overwrites flgWSUS1, so the last tblBukken row wins, and a null
                ' DuctRASA counts as 1.
                Do Until gdbRD.Read = False
                    If IsDBNull(gdbRD("DuctRASA")) Then
                        flgWSUS1 = 1  '
                    Else
                        flgWSUS1 = CShort(gdbRD("DuctRASA")) '
                    End If
                Loop
            End If
            gdbRD.Close()
            On Error GoTo 0
            '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
            '@.Add End
            frmMain.flexSystem2.Rows.Count = 1
            ' Each grid is reset to one fixed header row, no fixed columns and a set column count
            ' before its loader fills it.
            frmMain.flexSystem2.Cols.Count = 33 '@2011.01.26@21>33 ɒKpB
            frmMain.flexSystem2.Rows.Fixed = 1
            frmMain.flexSystem2.Cols.Fixed = 0

            frmMain.flexBuzai.Rows.Count = 1
            frmMain.flexBuzai.Cols.Count = 34
            frmMain.flexBuzai.Rows.Fixed = 1
            frmMain.flexBuzai.Cols.Fixed = 0

            frmMain.flexPoint.Rows.Count = 1
            frmMain.flexPoint.Cols.Count = 13
            frmMain.flexPoint.Rows.Fixed = 1
            frmMain.flexPoint.Cols.Fixed = 0

            ' DoEvents between the long steps lets the form repaint and handle input while loading
            ' runs.
            System.Windows.Forms.Application.DoEvents()

            ' Units and parts must both be loaded before the cross-fill loop below reads them; a
            ' False from any loader makes the function return False at once.
            If ReadHontaiData(frmMain.flexSystem2) = False Then
                DuctDataCreate = False
                Exit Function
            End If
            System.Windows.Forms.Application.DoEvents()
            '@2010.01.25@ʓǗΉ
            If ReadBuzaiData(frmMain.flexBuzai) = False Then
                DuctDataCreate = False
                Exit Function
            End If

            '@.Add 2010.02.01
            'f[^Ȃ΁AނɗpÍނ̉iǉ
            '@.Mod 2011.03.16Ȃ΁AނɗpÔԂǉ
            Dim strNo As Short
            strNo = 0
            'System܂
            For ii = 1 To frmMain.flexSystem2.Rows.Count - 1
                strNo = frmMain.flexSystem2.Item(ii, 8)
                r = frmMain.flexBuzai.FindRow(CStr(strNo), 1, 2, False, True, False)
                If r <> -1 Then
                    '@i(j
                    frmMain.flexSystem2.Item(ii, 4) = frmMain.flexBuzai.Item(r, 24)
                    '@@i
                    frmMain.flexSystem2.Item(ii, 6) = frmMain.flexBuzai.Item(r, 25)
                    '@@i
                    frmMain.flexSystem2.Item(ii, 5) = frmMain.flexBuzai.Item(r, 20)
                End If
            Next ii
            ' Sorting comes after the fill, so it orders rows with the copied columns in place.
            Call Hontai_Sort(frmMain.flexSystem2) '@2011.03.10@,ɂ킹čĕ\
            System.Windows.Forms.Application.DoEvents()

            If ReadPointData(frmMain.flexPoint) = False Then
                DuctDataCreate = False
                Exit Function
            End If
            System.Windows.Forms.Application.DoEvents()
            If ReadConnData(frmMain.flexConn) = False Then
                DuctDataCreate = False
                Exit Function
            End If

            ' @{|CgɑΉtobN̐iEdrNSΉTuNobŇJi}jA
            '@.Add 2011.02.21Ń|Cgtobꏇ
            ChkChamber_SubNo(frmMain.flexBuzai, frmMain.flexPoint)

            ' Clears all 301 slots, 0 to 300.
            For ii = 0 To 300
                strHinban(ii) = 0
            Next ii

            Dim intDuctTotal(9) As Double '@@.Add 2010.06.10'@ADsa

            Dim intS As Short

            intS = 0
            'ƒNG[ɂȂTuNĂꍇ́AɈ[obNL̃obNĂԂ
            gcmd.CommandText = "select * from tblHinbanK  WHERE KikiType=1"
            gdbRD = gcmd.ExecuteReader()
            If gdbRD.HasRows = False Then
                'Ȃ΃f̒lŐݒ
            Else
                ' For each tblHinbanK record, the first part row whose column 1 equals GroopNo
                ' gives its column 14 to slot intS. intS advances even when nothing matches,
                ' leaving that slot 0, so the slots follow record order: three records where only
                ' the second matches give 0, value, 0.
                Do Until gdbRD.Read = False
                    For r = 1 To frmMain.flexBuzai.Rows.Count - 1
                        If frmMain.flexBuzai.Item(r, 1) = gdbRD.Item("GroopNo") Then
                            strHinban(intS) = frmMain.flexBuzai.Item(r, 14)
                            Exit For
                        End If
                    Next r
                    intS = intS + 1
                Loop
            End If

            gdbRD.Close()

            Dim flg As Short

            'JݓꂽꍇA͎óނ̉igpɔΏۂ̋@ւ̏ꍇ͎̋ʁj
            '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
            '@Ⴊ\
            flg = 0
            ' intS is reused from here as a 1-based count of units sent to the calculation.
            intS = 0
            For r = 1 To frmMain.flexSystem2.Rows.Count - 1
                ' And binds tighter than Or, so a row is skipped when column 2 is 循環 and IsZiaTen
                ' returns 0, or when column 9 is 2; GetKikiFlg_N still runs for every row because
                ' And and Or do not short-circuit.
                If frmMain.flexSystem2.Item(r, 2) = "循環" And IsZiaTen(GetKikiFlg_N(frmMain.flexSystem2.Item(r, basSetDuctA.HontaiIndex.ProductNo))) = 0 Or frmMain.flexSystem2.Item(r, 9) = 2 Then
                    Continue For
                End If
                If frmMain.flexSystem2.Item(r, 2) = "PAC" Or frmMain.flexSystem2.Item(r, 9) = 2 Then
                    Continue For
                End If
                ' The Select Case has only Case Else, so every row that passes both skips is
                ' handled.
                Select Case frmMain.flexSystem2.Item(r, 10)
                    Case Else
                        ' The name is column 1 plus the trimmed column 21 when that is not blank,
                        ' so X and " 2 " give X2.
                        strKikiA = frmMain.flexSystem2.Item(r, 1)
                        If Trim(frmMain.flexSystem2.Item(r, 21)) <> "" Then
                            strKikiA = strKikiA & Trim(frmMain.flexSystem2.Item(r, 21))
                        End If

                        If strKikiA <> "" Then
                            frmMain.flexSystem2.Row = r
                            'OIPȍׁi͋@e̒fpj
                            '@2009.09.02@͋@ʒpv̕
                            '@.Add 2010.06.15'@.ĂȂꍇ͏CsȂ
                            intS = intS + 1 '@2011.03.30@Cn@ArNăGf[
                            Call DisplayDuctCalc(strKikiA)
                            Call KankiCalcPrintDuct3_09(strKikiA, r, intS) 'vZ
                            ' With cmdRA and cmdSA both enabled, the cmdSA click handler runs and
                            ' the calculation repeats for the same row and number. With both
                            ' disabled, flexRA is cut to one row and lblP1 and lblQ1 are emptied;
                            ' any other mix changes nothing more.
                            If frmMain.cmdRA.Enabled Then
                                If frmMain.cmdSA.Enabled Then
                                    frmMain.cmdSA_Click(frmMain.cmdSA, New System.EventArgs())
                                    Call KankiCalcPrintDuct3_09(strKikiA, r, intS)
                                End If
                            Else
                                If Not frmMain.cmdSA.Enabled Then
                                    frmMain.flexRA.Rows.Count = 1
                                    frmMain.lblP1.Text = ""
                                    frmMain.lblQ1.Text = ""
                                End If
                            End If
                        End If
                End Select

            Next
            '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
            'ًC
            '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
        End If
        On Error GoTo 0
        Exit Function
ErrorHandler:
        ' Every branch clears the handler and resumes after the failing statement; the listed code
        ' skips ErrMsg, and ErrMsg's result does not change what happens.
        If Err.Number = -2147417851 Then
            On Error GoTo 0
            Resume Next
        End If
        If ErrMsg(Err.Number, "DuctDataCreate") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
        Resume Next
    End Function
#Region " ܂ "
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
    'ܕC
    '@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
#End Region

End Module
