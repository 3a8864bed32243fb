''' <summary>
''' Drives the PQ display for the row selected in frmMain.flexSystem2. DisplayDuctCalc loads the air
''' density and lets DisplayPrePQ set the RA/SA buttons and notch buttons from tbl_Hontai,
''' tbl_fan_pq and the on/off notch list, then fires the RA or SA click handler. DisplayPQ rebuilds
''' the PQ point grid through SetPQPoint and runs a WC pressure check that can restart it once. It
''' then fills gdblCalcZX/gdblCalcZY with up to 21 duct points before calling the spline drawing and
''' the notch click handler. The procedures share state through this module's public fields, the
''' frmMain grids and globals such as SelectRASA, where 0 selects the EA-side query codes.
''' </summary>
Module basDuctCalc

    ''' <summary>
    ''' Text of the last tbl_fan_pq query built by SetPQPoint; DisplayPQ searches it for the product
    ''' number and for an EAT code.
    ''' </summary>
    Public gstrPQ_SQL As String
    ''' <summary>
    ''' SAEA code (EA, SA, EAT, EAT2, EAA or EAB) chosen by the last SetPQPoint call.
    ''' </summary>
    Public gstrRASA As String
    ''' <summary>
    ''' Zeroed at the start of DisplayPQ and read right after the WC CalcDuct call to compare with
    ''' the tbl_Hontai WC_EA_JYOUGEN limit.
    ''' </summary>
    Public gsngPr1Max As Single
    ''' <summary>
    ''' 0 on the first pass of DisplayPQ and set to 1 before jumping back to WC_Retry, which keeps
    ''' the WC block from running twice, so there is at most one retry per call.
    ''' </summary>
    Public gintWCRetry As Short
    ''' <summary>
    ''' Raised to 1 only for the duration of the WC CalcDuct call in DisplayPQ, then lowered again.
    ''' </summary>
    Public gintWC_Hantei As Short = 0
    ''' <summary>
    ''' One-shot request read in DisplayDuctCalc during phase 10; it is cleared there before the SA
    ''' handler is fired.
    ''' </summary>
    Public gintSADisp As Short = 0

    ''' <summary>
    ''' Starts at 1.2 and is overwritten from tbl_AirDensity on each DisplayDuctCalc; being
    ''' module-level, it keeps its last value when the table has no row.
    ''' </summary>
    Public sngAirDensity As Single = 1.2
    ''' <summary>
    ''' Holds gsngPr1Max from the WC pass only when IsKityou_51New is true for the row's column 30
    ''' value, otherwise 0; reset after the WC_Retry label.
    ''' </summary>
    Public gsngPr1Max_52New As Single = 0

    ''' <summary>
    ''' Runs DisplayPrePQ first so that cmdRA/cmdSA enabled states are current, then uses those
    ''' states to pick which side's click handler draws the curve.
    ''' </summary>
    Public Sub DisplayDuctCalc(ByVal strHinban As String)
        Dim intBuzaiID As Short
        Dim intSelectNotch As Short = 0

        intBuzaiID = CIntSafty(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.BuzaiID))

        ' 空気密度取得
        gcmdMst.CommandText = "select * from tbl_AirDensity WHERE Code='AirDensity'"
        gdbRDMst = gcmdMst.ExecuteReader

        If (gdbRDMst.HasRows = False) Then
            GoTo FREE_RECORD
        End If

        Do While (gdbRDMst.Read = True)
            sngAirDensity = gdbRDMst("Set_Value")
        Loop

' Reached on both the empty and the filled path so the shared reader is closed before the next
' query reuses gcmdMst.
FREE_RECORD:
        gdbRDMst.Close()

        frmMain.lblHinban.Text = strHinban

        ' intSelectNotch is passed ByRef and receives the grille count that DisplayPrePQ obtains
        ' from GetNotch_Calc_Setting.
        Call DisplayPrePQ(strHinban, intSelectNotch)

        If (L_W.PhaseNo = 10) Then
            ' The flag is cleared before the handler runs, so the direct SA display happens once;
            ' Exit Sub skips the RA-first dispatch below.
            If (gintSADisp = 1) Then
                gintSADisp = 0
                If (frmMain.cmdSA.Enabled = True) Then
                    SelectRASA = -1
                    Call frmMain.cmdSA_Click(frmMain.cmdSA, New System.EventArgs())
                    Exit Sub
                End If

            End If

        End If

        SelectRASA = -1
        frmMain.picPQ.Visible = True

        ' RA is preferred when both are enabled. With neither enabled, flexRA is cut back to its
        ' first row, the result labels are blanked and the PQ picture is hidden.
        If (frmMain.cmdRA.Enabled = True) Then
            Call frmMain.cmdRA_Click(frmMain.cmdRA, New System.EventArgs())
        ElseIf (frmMain.cmdSA.Enabled = True) Then
            Call frmMain.cmdSA_Click(frmMain.cmdSA, New System.EventArgs())
        Else
            frmMain.flexRA.Rows.Count = 1
            frmMain.lblP1.Text = ""
            frmMain.lblQ1.Text = ""
            frmMain.lblQY.Text = ""
            frmMain.lblQR.Text = ""
            frmMain.picPQ.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Prepares the selected row for display: rotation flag and KikiFlg_N from tbl_Hontai, RA/SA
    ''' availability from tbl_fan_pq, notch buttons from SetNotch and SetNotchOnOff. For
    ''' IsKityou_51New models it also moves the selection to a notch that yields a non-zero PQ
    ''' point. It writes back into flexSystem2/flexSystem cells, so later readers of columns 13 to
    ''' 21 see the adjusted values.
    ''' </summary>
    Private Sub DisplayPrePQ(ByVal strHinban As String, ByRef intGrille As Short)
        Dim intGF, intGJ As Integer
        Dim strsql As String
        Dim i As Short
        Dim target As Short
        Dim flg_rotation As Short = 0
        Dim SelectNotch_Max As Short, SelectNotchOff_Max As Short
        Dim j As Short
        Dim l_Notch As Short
        Dim intNotchOnCnt As Short
        Dim intNotchName As Short

        Dim intBuzaiID As Short
        Dim intPipeHz As Short

        Dim sngPr1Xt_EA As Single, sngQ1Xt_EA As Single
        Dim sngPr1Xt_SA As Single, sngQ1Xt_SA As Single
        Dim intHantei As Short
        Dim intDisp As Short
        Dim intRetZ As Short
        Dim i2 As Short
        Dim i_Z As Short
        Dim intSelectNotch As Short

        Dim l_Point As Short
        Dim j_Point As Short
        Dim strYenType As String
        Dim strYenType2 As String
        Dim sngPr1() As Single
        Dim sngQ1() As Single

        Dim intSelectNotchY_Max As Short
        Dim intNotchAio As Short
        Dim intMainGeta As Short

        Dim strMainPN As String

        strMainPN = GetMainPN(strHinban)

        intBuzaiID = CIntSafty(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.BuzaiID))

        intGrille = 0
        ' The two maxima are used below as default notch counts when the row's columns 19 and 20
        ' are both still 0.
        intGrille = GetNotch_Calc_Setting(strHinban, SelectNotch_Max,
                                          SelectNotchOff_Max)

        flg_rotation = 0

        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strMainPN, "'", "''") &
                "'" & " Order by MainPN"
        gdbRDMst = gcmdMst.ExecuteReader

        ' Only the first matching tbl_Hontai row is used; flg_rotation stays 0 when the column is
        ' null or no row matches.
        Do While (gdbRDMst.Read() = True)

            If (IsDBNull(gdbRDMst("Flg_rotation")) = False) Then
                flg_rotation = CIntSafty(gdbRDMst("Flg_rotation"))
            End If
            intGF = CLngSafty(gdbRDMst("KikiFlg_N").ToString)
            Exit Do
        Loop

        gdbRDMst.Close()


        ' The grille count is parked in flexRA.Tag for code that reads it from the form.
        frmMain.flexRA.Tag = intGrille

        ' intDisp is the zero-based index of the stored notch: column 15 for SelectRASA = 0,
        ' column 18 otherwise. A stored 3 gives button 2; a stored 0 gives -1, so no button is
        ' highlighted.
        If (SelectRASA = 0) Then
            intDisp = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 15) - 1
        Else
            intDisp = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 18) - 1
        End If

        strHinban = GetMainPN_D(strHinban)

        ' LIKE 'EA%' lets any EA variant (EAT, EAA, EAB…) enable RA, while the SA check below
        ' needs the exact code 'SA'.
        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(strHinban, "'", "''") &
                               "' AND SAEA LIKE 'EA%'" & " Order by PN"
        gdbRDMst = gcmdMst.ExecuteReader

        If (gdbRDMst.HasRows = False) Then
            frmMain.cmdRA.Enabled = False
            If (frmMain.cmdRA.BackColor <> System.Windows.Forms.Control.DefaultBackColor) Then
                frmMain.cmdRA.BackColor = System.Windows.Forms.Control.DefaultBackColor
            End If
            ' Row 0 is not cleared. The same row index is used for flexSystem, so the two grids
            ' are expected to line up row for row.
            If (frmMain.flexSystem2.Row > 0) Then
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 14) = 0
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 13) = 0
                frmMain.flexSystem.Item(frmMain.flexSystem2.Row, 14) = 0
                frmMain.flexSystem.Item(frmMain.flexSystem2.Row, 13) = 0
            End If
        Else
            frmMain.cmdRA.Enabled = True
        End If

        gdbRDMst.Close()


        If (flg_rotation = 1) Then
            If (frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 31) = 1) Then
                frmMain.cmdRA.Enabled = False
                If (frmMain.cmdRA.BackColor <> System.Windows.Forms.Control.DefaultBackColor) Then
                    frmMain.cmdRA.BackColor = System.Windows.Forms.Control.DefaultBackColor
                End If

                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 14) = 0
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 13) = 0
                frmMain.flexSystem.Item(frmMain.flexSystem2.Row, 14) = 0
                frmMain.flexSystem.Item(frmMain.flexSystem2.Row, 13) = 0

            End If

        End If

        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(strHinban, "'", "''") &
                               "' AND SAEA='SA'" & " Order by PN"
        gdbRDMst = gcmdMst.ExecuteReader

        If (gdbRDMst.HasRows = False) Then
            frmMain.cmdSA.Enabled = False
            If (frmMain.cmdSA.BackColor <> System.Windows.Forms.Control.DefaultBackColor) Then
                frmMain.cmdSA.BackColor = System.Windows.Forms.Control.DefaultBackColor
            End If
            If (frmMain.flexSystem2.Row > 0) Then
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 17) = 0
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 16) = 0
                frmMain.flexSystem.Item(frmMain.flexSystem2.Row, 17) = 0
                frmMain.flexSystem.Item(frmMain.flexSystem2.Row, 16) = 0
            End If

        Else
            frmMain.cmdSA.Enabled = True
        End If

        gdbRDMst.Close()


        If (flg_rotation = 1) Then
            If (frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 31) = 0) Then
                frmMain.cmdSA.Enabled = False
                If (frmMain.cmdSA.BackColor <> System.Windows.Forms.Control.DefaultBackColor) Then
                    frmMain.cmdSA.BackColor = System.Windows.Forms.Control.DefaultBackColor
                End If

                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 17) = 0
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 16) = 0
                frmMain.flexSystem.Item(frmMain.flexSystem2.Row, 17) = 0
                frmMain.flexSystem.Item(frmMain.flexSystem2.Row, 16) = 0
            End If

        End If

        intMainGeta = CShort(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 20))
        intSelectNotchY_Max = CShort(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 19))

        ' Both cells 0 means no notch counts have been stored yet; the defaults from
        ' GetNotch_Calc_Setting are taken and written back so the next call reuses them.
        If (intMainGeta = 0 And intSelectNotchY_Max = 0) Then
            intSelectNotchY_Max = SelectNotch_Max
            intMainGeta = SelectNotchOff_Max

            frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 20) = intMainGeta
            frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 19) = intSelectNotchY_Max

        End If

        'SelectNotchOff_Max＝連番強
        'SelectNotch_Max＝連番弱

        frmMain.picPQ.Tag = intSelectNotchY_Max

        frmMain.cboNotch.Items.Clear()
        ' Button captions are copied from the combo items SetNotch adds; every listed button
        ' starts visible and enabled, and only the one at intDisp is highlighted and recorded in
        ' SelectNoti as a 1-based number.
        Call SetNotch(intMainGeta, frmMain.cboNotch)

        For i = 0 To frmMain.cboNotch.Items.Count - 1
            frmMain.cmdNoti(i).Text = frmMain.cboNotch.Items(i).ToString()
            frmMain.cmdNoti(i).Visible = True
            frmMain.cmdNoti(i).Enabled = True

            If (i = intDisp) Then
                frmMain.cmdNoti(i).BackColor = Color.LightSalmon
                SelectNoti = i + 1
            Else
                frmMain.cmdNoti(i).BackColor = System.Windows.Forms.Control.DefaultBackColor
            End If

        Next

        ' A single notch with no caption gets a fixed label so the lone button is not blank.
        If (intSelectNotchY_Max = 1 And frmMain.cmdNoti(0).Text = "") Then
            frmMain.cmdNoti(0).Text = "強弱なし"
        End If

        ' Buttons from the notch count up to index 15 are hidden; with a count of 4, buttons 0–3
        ' stay and 4–15 disappear.
        For i = intSelectNotchY_Max To 15
            frmMain.cmdNoti(i).Visible = False
        Next


        l_Notch = 0
        intNotchName = 0
        frmMain.lstNotchOnOff.Items.Clear()

        ' Any of these five column 2 values sets intNotchName to 1, which changes how
        ' SetNotchOnOff fills lstNotchOnOff.
        If (frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "局所") Then
            intNotchName = 1
        End If

        If (frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "空調") Then
            intNotchName = 1
        End If

        If (frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "循環") Then
            intNotchName = 1
        End If
        If (frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "PAC") Then
            intNotchName = 1
        End If

        If (frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "*局所") Then
            intNotchName = 1
        End If

        Call SetNotchOnOff(strMainPN, intNotchName, frmMain.lstNotchOnOff)

        ' With an on/off list present, each visible button is disabled unless its 1-based number
        ' is in the list. The inner loop stops once a list value passes i, so it relies on the
        ' list being in ascending order: for list {1,3}, buttons 0 and 2 stay enabled and button 1
        ' is disabled. An empty list leaves all buttons enabled.
        If (frmMain.lstNotchOnOff.Items.Count > 0) Then

            For i = 0 To 15
                If (frmMain.cmdNoti(i).Visible = False) Then
                    Exit For
                End If

                frmMain.cmdNoti(i).Enabled = False

                For j = 0 To frmMain.lstNotchOnOff.Items.Count - 1

                    l_Notch = CIntSafty(frmMain.lstNotchOnOff.Items(j).ToString()) - 1

                    If (l_Notch > i) Then
                        Exit For
                    End If

                    If (l_Notch = i) Then
                        frmMain.cmdNoti(i).Enabled = True
                        Exit For
                    End If
                Next

            Next

            ' For these model families a disabled button captioned "." is hidden rather than shown
            ' greyed.
            If (IsKityou_51New(intGF) = 1) Then

                For i = 0 To 15
                    If (frmMain.cmdNoti(i).Enabled = False) Then
                        If (frmMain.cmdNoti(i).Text = ".") Then
                            frmMain.cmdNoti(i).Visible = False
                        End If
                    End If
                Next

            End If

            '10/18追加
            If IsGyoumu10(intGF) = 1 Then

                For i = 0 To 15
                    If (frmMain.cmdNoti(i).Enabled = False) Then
                        If (frmMain.cmdNoti(i).Text = ".") Then
                            frmMain.cmdNoti(i).Visible = False
                        End If
                    End If
                Next

            End If

        End If


        ' ⇒吸込口２点必須のI品番対応 Start
        If (IsKityou_51New(intGF) = 1) Then

            ' Spline output buffers sized 0..50.
            ReDim sngPr1(50)
            ReDim sngQ1(50)

            If (SelectRASA = 0) Then
                intDisp = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 15) - 1
            Else
                intDisp = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 18) - 1
            End If

            ' A stored notch of 0 is treated as the first notch here.
            If (intDisp = -1) Then
                intDisp = 0
            End If

            ' SetPQPoint rebuilds flexPQPoint and gstrPQ_SQL for this product before the spline
            ' lookup for the selected notch.
            Call SetPQPoint(strHinban)
            Call GetPqPointSpline(intDisp + 1, L_W.Hz, SelectRASA, sngPr1, sngQ1, strHinban, sngPr1Xt_EA, sngQ1Xt_EA, 1)

            ' A zero pressure and zero flow result means the selected notch gave no PQ point.
            ' Notches 1..16 are then tried in order, and the first non-zero one becomes the
            ' selection and is stored 1-based in column 15 or 18 and in column 21. If none gives a
            ' point, the notch count is set to 0, which hides picPQ at the end.
            If (sngPr1Xt_EA = 0 And sngQ1Xt_EA = 0) Then
                intRetZ = 0
                For i = 0 To 15
                    Call GetPqPointSpline(i + 1, L_W.Hz, SelectRASA, sngPr1, sngQ1, strHinban, sngPr1Xt_EA, sngQ1Xt_EA, 1)
                    If (sngPr1Xt_EA = 0 And sngQ1Xt_EA = 0) Then
                        Continue For
                    Else
                        intDisp = i
                        SelectNoti = i + 1
                        intRetZ = 1
                        Exit For
                    End If
                Next
                If (intRetZ = 0) Then
                    intSelectNotchY_Max = 0
                Else
                    If (SelectRASA = 0) Then
                        frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 15) = intDisp + 1
                    Else
                        frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 18) = intDisp + 1
                    End If
                    frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 21) = intDisp + 1
                End If


            End If


            Dim sngQ1B_EA(50) As Single, sngPr1B_EA(50) As Single
            i_Z = 0
            intSelectNotch = 0
            intHantei = 0
            intNotchAio = 0

            ' GetPqPointEA gets the 1-based notch; when it reports zero SA-side values, i_Z as
            ' left by the call is written into the notch cells instead.
            intSelectNotch = intDisp + 1

            Call frmMain.GetPqPointEA(intSelectNotch, i_Z, strHinban, intBuzaiID,
                            intHantei, intNotchAio, L_W.Hz, sngQ1B_EA, sngPr1B_EA,
                            sngPr1Xt_SA, sngQ1Xt_SA)

            If (sngPr1Xt_SA = 0 And sngQ1Xt_SA = 0) Then
                If (SelectRASA = 0) Then
                    frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 15) = i_Z
                Else
                    frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 18) = i_Z
                End If

                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 21) = i_Z

            End If


        End If


        ' picPQ is shown only while a notch count remains; this also applies when the spline
        ' search above found nothing.
        If (intSelectNotchY_Max = 0) Then
            frmMain.picPQ.Visible = False
        Else
            frmMain.picPQ.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Recomputes the PQ display for the selected row. It rebuilds the PQ points, checks the WC
    ''' pressure limit with one possible restart, and for IsYuuatuSangyou models takes Q0/P1 from
    ''' calcYuatu instead of the duct curve. It then finds the first notch with a PQ point, computes
    ''' the duct curve and fires the notch click handler for SelectNoti.
    ''' </summary>
    Public Sub DisplayPQ(ByVal strHinban As String)
        Dim i As Short
        Dim NewRow As Integer

        Dim strsql As String
        Dim intNGPR1 As Short
        Dim strPr1 As String
        Dim strQ1 As String
        Dim sngPr1Xt As Single
        Dim sngQ1Xt As Single
        Dim sngPr1(50) As Single
        Dim sngQ1(50) As Single
        Dim sngQ1_One(6) As Single
        Dim intBuzaiPr1 As Short
        Dim intGrille As Short = 0
        Dim intNotchAio As Integer = 0
        Dim intRASA As Short = SelectRASA
        Dim i_Z As Short
        Dim NowPr1_EA As Single

        Dim intSelect As Short
        Dim sngPr1_EA As Single
        Dim sngPr1_Str As String

        Dim intNotch As Short


        Dim l_XtPos, l_XtPos1 As Single

        Dim dblPr0_1 As Single
        Dim dblPr0_2 As Single
        Dim dblQ0 As Single

        Dim sngPr1Case As Single


        Dim intHaifuHouSA As Short
        Dim strHaifuHouSA As String

        Dim strPQ0 As String

        Dim i_Insert As Short
        Dim sngStep As Single
        Dim sngY0 As Single
        Dim sngY1 As Single
        Dim sngQ2 As Single

        ' Clears query, WC and filter state left by a previous product; resetting gintWCRetry is
        ' what allows the WC check to run on this call.
        gstrPQ_SQL = ""
        gstrRASA = ""
        gsngPr1Max = 0
        gintWCRetry = 0
        gstrFilter1 = ""
        gstrFilter2 = ""

        ' 吸込口吐出口が複数持ちの場合にflexBuzaiPQのFilter1をリセットする
        If (SelectRASA = 1) Then
            gstrFilter1 = ""
            gstrFilter2 = ""
        End If


        ' Column 30 is the flag value passed to IsKityou_51New and IsYuuatuSangyou throughout this
        ' procedure.
        intNotchAio = CInt(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 30))

' Target of the single WC retry; everything from here is recomputed, but gsngPr1Max keeps the
' value from the WC pass because it is reset above the label.
WC_Retry:
        SetPQPoint(strHinban)

        If (InStr(gstrPQ_SQL, GetMainPN_D(strHinban)) = 0) Then
            Call SetPQPoint(strHinban)
        End If
        If (CSngSafty(frmMain.lblQ0.Text) = 0) Then
            gintCalcTei = 0 '計算できないモード
        Else
            gintCalcTei = 1
        End If

        '2018新追加対応'
        gintWC_Hantei = 0
        gsngPr1Max_52New = 0

        ' 04/06/09 追加WC2を考慮
        If (SelectRASA = 0 And gintWCRetry = 0) Then
            If (gstrPQ_SQL.IndexOf("'EAT") > 0) Then

                dblPr0_1 = 0
                dblQ0 = 0
                gintWC_Hantei = 1

                Call CalcDuct(0, strHinban, intRASA, dblPr0_1, dblQ0)

                ' IsKityou_51New models keep the maximum in gsngPr1Max_52New and jump to WCSet
                ' without the limit check.
                If (IsKityou_51New(intNotchAio) = 1) Then
                    gsngPr1Max_52New = gsngPr1Max
                Else
                    gsngPr1Max_52New = 0
                End If

                gintWC_Hantei = 0

                If (gsngPr1Max > 0) Then
                    If (IsKityou_51New(intNotchAio) = 1) Then
                        GoTo WCSet
                    End If
                    ' The limit comes from the last non-null WC_EA_JYOUGEN read; with no row or
                    ' only nulls it stays 0, so any positive maximum triggers the retry. Example:
                    ' maximum 120 against limit 100 restarts at WC_Retry.
                    sngPr1Case = 0

                    gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(GetMainPN(strHinban), "'", "''") &
                            "'"
                    gdbRDMst = gcmdMst.ExecuteReader

                    If (gdbRDMst.HasRows = False) Then
                        GoTo FREE_RECORD_WC
                    End If

                    Do While (gdbRDMst.Read = True)
                        If (IsDBNull(gdbRDMst("WC_EA_JYOUGEN")) = False) Then
                            sngPr1Case = CSngSafty(gdbRDMst("WC_EA_JYOUGEN"))
                        End If
                    Loop

FREE_RECORD_WC:

                    gdbRDMst.Close()

                    If (gsngPr1Max > sngPr1Case) Then
                        gintWCRetry = 1
                        GoTo WC_Retry
                    End If


                End If
            End If
        End If

WCSet:

        ' Yuatu models gather part names for calcYuatu. The outlet part is the first flexBuzai
        ' row, from the FindRow hit on, whose column 1 matches the row's column 8 and whose column
        ' 4 is "E" or "F". The others come from the flexBuzaiYuatu row for column 9, where columns
        ' 2/4/6 equal to 1 select the names in 3/5/7.
        If (IsYuuatuSangyou(intNotchAio) >= 1) Then
            intHaifuHouSA = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 8)
            intSelect = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 9)

            i_Z = 0
            intBuzaiPr1 = 0
            l_XtPos = 0
            l_XtPos1 = 0

            i_Insert = -1

            ' Cleared first so a part that is not found leaves its global empty rather than
            ' holding the previous product's value.
            gstrYuatuBuzai0 = ""
            gstrYuatuBuzai1 = ""
            gstrYuatuBuzai2 = ""
            gstrYuatuBuzai3 = ""
            gintSelectNotchY = 0
            gintYuatuBuzaiGF = 0

            intBuzaiPr1 = frmMain.flexBuzai.FindRow(intHaifuHouSA, 1, 1, False, True, False)

            ' 配風口がチェックされていない場合
            If (intBuzaiPr1 <> -1) Then

                For i_Z = intBuzaiPr1 To frmMain.flexBuzai.Rows.Count - 1
                    If (frmMain.flexBuzai(i_Z, 1) = intHaifuHouSA) Then
                        If ((frmMain.flexBuzai(i_Z, 4) = "E") Or (frmMain.flexBuzai(i_Z, 4) = "F")) Then
                            i_Insert = i_Z
                            Exit For
                        End If
                    End If
                Next

            End If

            If (i_Insert <> -1) Then
                gstrYuatuBuzai0 = Trim(frmMain.flexBuzai(i_Insert, 3))
            End If

            intBuzaiPr1 = frmMain.flexBuzaiYuatu.FindRow(intSelect, 1, 1, False, True, False)

            If (intBuzaiPr1 = -1) Then
            Else
                If (frmMain.flexBuzaiYuatu(intBuzaiPr1, 2) = 1) Then
                    gstrYuatuBuzai1 = Trim(frmMain.flexBuzaiYuatu(intBuzaiPr1, 3))
                End If

                If (frmMain.flexBuzaiYuatu(intBuzaiPr1, 4) = 1) Then
                    gstrYuatuBuzai2 = Trim(frmMain.flexBuzaiYuatu(intBuzaiPr1, 5))
                End If

                If (frmMain.flexBuzaiYuatu(intBuzaiPr1, 6) = 1) Then
                    gstrYuatuBuzai3 = Trim(frmMain.flexBuzaiYuatu(intBuzaiPr1, 7))
                End If

                If (frmMain.flexBuzaiYuatu(intBuzaiPr1, 10) = 1) Then
                    gintYuatuBuzaiGF = 1
                Else
                    gintYuatuBuzaiGF = 0
                End If
            End If

            gintRoofUnit = IsRoofUnit(GetKikiFlg_N(strHinban))

            gintSelectNotchY = CIntSafty(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.SelectNotch))

            ' calcYuatu's two results replace lblQ0 and lblP1, and those labels feed
            ' DisplayPQPipeSpline below.
            Call calcYuatu(strHinban, l_XtPos, l_XtPos1)

            frmMain.lblQ0.Text = l_XtPos
            frmMain.lblP1.Text = l_XtPos1

        Else
            gstrYuatuBuzai0 = ""
            gstrYuatuBuzai1 = ""
            gstrYuatuBuzai2 = ""
            gstrYuatuBuzai3 = ""
            gintSelectNotchY = 0
            gintYuatuBuzaiGF = 0

        End If

        strPQ0 = frmMain.lblQ0.Text
        strPr1 = frmMain.lblP1.Text

        sngPr1_EA = 0
        sngQ1Xt = 0

        i = 0

        ' インバータ運転中の場合は、グッド点を求める

        NowPr1_EA = 0
        dblPr0_2 = 0

        ' intSelect is reused here to carry L_W.Hz into the spline calls.
        intSelect = L_W.Hz

        ' Notch 1 is tried first; if it has no point, notches 2 up to the row's SelectNotch are
        ' tried and the first non-zero result is kept. If none has a point, both values stay 0.
        Call GetPqPointSpline(1, intSelect, intRASA, sngPr1, sngQ1, strHinban, sngPr1_EA, sngQ1Xt, 1)

        If (sngPr1_EA = 0 And sngQ1Xt = 0) Then
            ' 換気風量のNOTCH
            intNotch = CIntSafty(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.SelectNotch))

            i_Z = 0
            For i_Z = 2 To intNotch
                Call GetPqPointSpline(i_Z, intSelect, intRASA, sngPr1, sngQ1, strHinban, sngPr1_EA, sngQ1Xt, 1)
                If (sngPr1_EA = 0 And sngQ1Xt = 0) Then
                Else
                    Exit For
                End If
            Next

        End If

        ' Clears all 501 slots so points from an earlier, longer curve cannot survive past the
        ' ones written now.
        For i = 0 To 500
            gdblCalcZX(i) = 0
            gdblCalcZY(i) = 0
        Next i

        If (IsYuuatuSangyou(intNotchAio) >= 1) Then
            '大風量・配風口側での強制ダクト計算は行っていない

            GoTo JUMP_DUCT

        End If

        ' Steps the pressure from sngPr1(0) in twentieths of sngPr1_EA, clamped at sngPr1_EA. For
        ' sngPr1_EA = 100 and sngPr1(0) = 0 the inputs are 0, 5, 10 … 100; with sngPr1(0) = 12
        ' they are 12, 17 … and then repeat 100 once clamped.
        sngStep = sngPr1_EA / 20
        sngY0 = 0

        For i = 0 To 20
            ' 最後のポイントが未計算のために追加 05/10/20
            If (i = 0) Then
                NowPr1_EA = sngPr1(i)
            Else
                NowPr1_EA = sngY0 + sngStep
                If (NowPr1_EA > sngPr1_EA) Then
                    NowPr1_EA = sngPr1_EA
                End If
            End If

            Call CalcDuct(0, strHinban, intRASA, NowPr1_EA, dblPr0_2)

            ' At zero pressure a positive CalcDuct result is forced to 0 unless gintGFFlg is 1.
            If (NowPr1_EA = 0) Then
                If (gintGFFlg = 1) Then
                Else
                    If (dblPr0_2 > 0) Then
                        dblPr0_2 = 0
                    End If
                End If
            End If

            ' Stops at the first point whose duct value exceeds the flow from the spline; that
            ' point is not stored, so the curve ends at the last point inside the range.
            If (dblPr0_2 > sngQ1Xt) Then
                Exit For
            End If

            If (NowPr1_EA > sngPr1_EA) Then
                Exit For
            End If

            gdblCalcZX(i) = NowPr1_EA
            gdblCalcZY(i) = dblPr0_2
            sngY0 = NowPr1_EA

        Next i

JUMP_DUCT:
        Call DisplayPQPipeSpline(1, Trim(strHinban), intRASA, CSngSafty(frmMain.lblQ0.Text), CSngSafty(frmMain.lblP1.Text))

        ' SelectNoti 0 is mapped to the first button so that the cmdNoti index below is never -1.
        If (SelectNoti = 0) Then
            SelectNoti = 1
        End If

        Call frmMain.cmdNoti_Click(frmMain.cmdNoti(SelectNoti - 1), New System.EventArgs())

    End Sub

    ''' <summary>
    ''' Builds the tbl_fan_pq query for the current product, frequency (L_W.Hz), grille count, SAEA
    ''' code and filters. It stores the query text and code in gstrPQ_SQL and gstrRASA and copies
    ''' the result rows into flexPQPoint ordered by notch.
    ''' </summary>
    Public Sub SetPQPoint(ByVal strHinban As String)

        Dim strsql As String

        Dim intGrille As Short = 0
        Dim intRetrun As Short = 0

        Dim i As Short
        Dim iGF As Integer
        Dim BuzaiID As Short
        Dim intPointCnt As Short = 0
        Dim strSrTmp As String ' SR->WC->TRじゃなく、SR->WC->EAT or EAA or EAB or EAだから追加
        Dim strMainPN As String
        Dim strFilter1 As String
        Dim strFilter2 As String

        Dim EAT_Flg As Integer = 0
        Dim EAA_Flg As Integer = 0
        Dim idx As Short

        Dim NotchTenCnt As Short
        Dim dr As DataGridViewRow

        If (SelectRASA = 0) Then
            strSrTmp = "EA"
        Else
            strSrTmp = "SA"
        End If

        strHinban = GetMainPN(strHinban)

        iGF = GetKikiFlg_N(strHinban)

        intPointCnt = 0

        ' The row's column 9 is the part ID used for every tblPointD count below; rows whose
        ' AiteBuzaiID is 9999 are not counted.
        BuzaiID = CIntSafty(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 9))

        gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & BuzaiID & " AND SR='WC' AND AiteBuzaiID<>9999 Order by SubNo"
        gdbRD = gcmd.ExecuteReader()

        Do While (gdbRD.Read() = True)
            intPointCnt = intPointCnt + 1
        Loop

        gdbRD.Close()

        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strHinban, "'", "''") &
                "'"
        gdbRDMst = gcmdMst.ExecuteReader

        Do While (gdbRDMst.Read() = True)
            ' The last matching tbl_Hontai row gives the grille count; it stays 0 when none
            ' matches.
            intGrille = CIntSafty(gdbRDMst("grille").ToString)
        Loop

        gdbRDMst.Close()

        ' A grille value of 999 is replaced by the number of SA points of the part, or, for
        ' SelectRASA = 0 with no SA points, by the number of RA points.
        If (intGrille = 999) Then
            ' KO262090LIの可能性
            intGrille = 0
            ' ⇒KO262090LI及び262100LIのI3仕様のため必要 20160520 start
            gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & BuzaiID & " AND SR='SA' AND AiteBuzaiID<>9999 Order by SubNo"
            gdbRD = gcmd.ExecuteReader()

            Do While (gdbRD.Read() = True)
                intGrille = intGrille + 1
            Loop

            gdbRD.Close()

            If (SelectRASA = 0 And intGrille = 0) Then
                gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & BuzaiID & " AND SR='RA' AND AiteBuzaiID<>9999 Order by SubNo"
                gdbRD = gcmd.ExecuteReader()

                Do While (gdbRD.Read() = True)
                    intGrille = intGrille + 1
                Loop

                gdbRD.Close()
            End If
        End If

        EAT_Flg = 0
        EAA_Flg = 0

        ' Only the EA side refines the code. An EAT curve at this frequency selects by WC point
        ' count (0 → EA, 1 → EAT, 2 or more → EAT2). An EAA curve is checked afterwards and
        ' overrides that choice.
        If (SelectRASA = 0) Then

            strHinban = strHinban

            strHinban = GetMainPN_D(strHinban)

            gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(strHinban, "'", "''") &
                  "' AND SAEA='EAT'" & " AND Hz=" & L_W.Hz
            gdbRDMst = gcmdMst.ExecuteReader

            If (gdbRDMst.HasRows = True) Then
                EAT_Flg = 1
            End If
            gdbRDMst.Close()

            gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(strHinban, "'", "''") &
                 "' AND SAEA='EAA'" & " AND Hz=" & L_W.Hz
            gdbRDMst = gcmdMst.ExecuteReader

            If (gdbRDMst.HasRows = True) Then
                EAA_Flg = 1
            End If
            gdbRDMst.Close()

            If (EAT_Flg = 1) Then
                Select Case intPointCnt
                    Case 0
                        strSrTmp = "EA"
                    Case 1
                        strSrTmp = "EAT"
                    Case Else
                        strSrTmp = "EAT2"
                End Select


            End If

            If (EAA_Flg = 1) Then
                idx = 0
                gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & BuzaiID & " AND SR='EA' AND AiteBuzaiID<>9999 Order by SubNo"
                gdbRD = gcmd.ExecuteReader()

                Do While (gdbRD.Read() = True)
                    idx = gdbRD("SubNo")
                    Exit Do
                Loop

                gdbRD.Close()

                ' Uses the SubNo of the first EA point: 1 → EAA, 2 → EAB, anything else → EA. With
                ' no EA point idx stays 0, giving -1 and EA.
                Select Case idx - 1
                    Case 0
                        strSrTmp = "EAA"
                    Case 1
                        strSrTmp = "EAB"
                    Case Else
                        strSrTmp = "EA"
                End Select


            End If

        End If

        strHinban = GetMainPN_D(strHinban) ' 04/03/11


        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(strHinban, "'", "''") &
                "' AND SAEA='" & strSrTmp & "'" & " AND Hz=" & L_W.Hz & " AND grille=" & intGrille

        strFilter1 = ""
        strFilter2 = ""

        Debug.Print((frmMain.flexSystem2.Row))

        ' In phase 9 the filters come from flexSystem's own current row, otherwise from
        ' flexSystem2's.
        If (L_W.PhaseNo = 9) Then
            strFilter1 = frmMain.flexSystem.Item(frmMain.flexSystem.Row, 25)
            strFilter2 = frmMain.flexSystem.Item(frmMain.flexSystem.Row, 26)
        Else
            strFilter1 = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 25)
            strFilter2 = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 26)
        End If


        gstrFilter1 = strFilter1
        gstrFilter2 = strFilter2

        ' 複数吐出口・吸込口を持ってうほうが最上位
        If (gstrFilter2 <> "N1") Then
            'MIMC以外の両吸横吹品番でN1のみ参照
            gstrFilter2 = ""
        End If

        If (strFilter1 <> "") Then
            gcmdMst.CommandText = gcmdMst.CommandText & " AND Filter1='" & Replace(strFilter1, "'", "''") & "'"
        End If

        If (strFilter2 = "N1") Then
            gcmdMst.CommandText = gcmdMst.CommandText & " AND Filter2='N1'"
        End If

        gcmdMst.CommandText = gcmdMst.CommandText & " Order by PN,notch"

        ' Saved before execution; DisplayPQ's WC check reads this text.
        gstrPQ_SQL = gcmdMst.CommandText
        gstrRASA = strSrTmp

        ' Columns are recreated from the reader's field names on each call, so the grid follows
        ' the table's column order.
        frmMain.flexPQPoint.ColumnCount = 0
        frmMain.flexPQPoint.Rows.Clear()
        gdbRDMst = gcmdMst.ExecuteReader

        If (gdbRDMst.HasRows = True) Then

            For i = 0 To gdbRDMst.FieldCount - 1
                frmMain.flexPQPoint.Columns.Add("Column" & (i + 1), gdbRDMst.GetName(i))
            Next

            dr = frmMain.flexPQPoint.Rows(0)

            intRetrun = 1

            NotchTenCnt = 0

            Do While gdbRDMst.Read() = True

                frmMain.flexPQPoint.Rows.Add()

                intRetrun = 0

                For i = 0 To gdbRDMst.FieldCount - 1
                    ' The DataGridView indexer takes the column first and the row second;
                    ' NotchTenCnt is the row added for this record.
                    frmMain.flexPQPoint(i, NotchTenCnt).Value = gdbRDMst(i).ToString
                Next

                NotchTenCnt = NotchTenCnt + 1

            Loop
        End If

        gdbRDMst.Close()

        ' In task mode the query text is put on the clipboard; On Error Resume Next lets clipboard
        ' failures pass without stopping the procedure.
        If (gIni.intTASKMode = 1) Then
            On Error Resume Next
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(gstrPQ_SQL)
            On Error GoTo 0
        End If


        If (IsYuuatuSangyou(GetKikiFlg_N(strHinban)) >= 1) Then
        End If

    End Sub

End Module
