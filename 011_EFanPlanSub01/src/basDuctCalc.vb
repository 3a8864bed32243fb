''' <summary>
''' Loads and shows the fan P-Q (pressure/flow) data for the row selected in frmMain.flexSystem2.
''' DisplayDuctCalc reads the air density and calls DisplayPrePQ, which enables the RA/SA buttons
''' and lays out the notch buttons. It then fires the RA or SA click. DisplayPQ calls SetPQPoint,
''' which picks the SAEA code and grille, fills flexPQPoint from tbl_fan_pq and records the query in
''' gstrPQ_SQL and gstrRASA. DisplayPQ then fills gdblCalcZX/gdblCalcZY with duct-curve points,
''' draws them and clicks the selected notch. All methods share SelectRASA, SelectNoti and the
''' gcmdMst/gdbRDMst pair, so each reader is closed before that command runs its next query.
''' </summary>
Module basDuctCalc

    ''' <summary>
    ''' Set to 1 only while DisplayPQ runs its first-pass CalcDuct check for an EAT curve, and reset
    ''' to 0 straight after that call.
    ''' </summary>
    Public gintWC_Hantei As Short = 0
    ''' <summary>
    ''' Final tbl_fan_pq query text built by SetPQPoint. DisplayPQ searches it for "'EAT", which
    ''' matches both SAEA='EAT' and SAEA='EAT2'.
    ''' </summary>
    Public gstrPQ_SQL As String
    Public gstrRASA As String
    ''' <summary>
    ''' DisplayPQ resets this to 0 before each display. After its check call to CalcDuct it compares
    ''' the value with the WC_EA_JYOUGEN limit from tbl_Hontai.
    ''' </summary>
    Public gsngPr1Max As Single
    Public gintSADisp As Short = 0
    ''' <summary>
    ''' 0 on the first pass of DisplayPQ's loop. Set to 1 to force exactly one more pass that skips
    ''' the limit check, so the loop runs at most twice. It stays 1 after the loop ends.
    ''' </summary>
    Public gintWCRetry As Short
    ''' <summary>
    ''' Starts at 1.2 and is overwritten from tbl_AirDensity by DisplayDuctCalc. If the table has no
    ''' row, the last value held, possibly from an earlier call, is kept.
    ''' </summary>
    Public sngAirDensity As Single = 1.2 'Ver.1010

    'Ver.1010
    Public gsngPr1Max_52New As Single = 0

    ''' <summary>
    ''' Entry point for showing one product: refreshes the air density, prepares buttons through
    ''' DisplayPrePQ, then runs the RA click if RA has data, else the SA click, else clears the P-Q
    ''' display.
    ''' </summary>
    Public Sub DisplayDuctCalc(ByVal strHinban As String)

        Dim intBuzaiID_W As Short
        Dim intGrille As Short

        intBuzaiID_W = CIntSafty(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.BuzaiID))

        'Ver.1010
        gcmdMst.CommandText = "select * from tbl_AirDensity WHERE Code='AirDensity'"
        gdbRDMst = gcmdMst.ExecuteReader

        ' With no AirDensity row, sngAirDensity keeps its current value instead of going back to
        ' 1.2.
        If gdbRDMst.HasRows = False Then
            'ＤＢに空気密度データがない場合は何もしない
        Else
            ' Every row is read and each one overwrites the value, so the last row returned wins.
            While gdbRDMst.Read()
                sngAirDensity = gdbRDMst!Set_Value
            End While
        End If
        ' The reader must be closed before gcmdMst runs its next ExecuteReader in DisplayPrePQ. A
        ' command cannot open a second reader on its connection while one is still open.
        gdbRDMst.Close()

        frmMain.lblHinban.Text = strHinban

        ' DisplayPrePQ reads SelectRASA before it is reset below, so the highlighted notch follows
        ' whatever RA/SA value was held on entry. intGrille is filled through ByRef.
        DisplayPrePQ(strHinban, intGrille)

        ' Reset only after DisplayPrePQ has used the old value. The click handlers below run
        ' afterward.
        SelectRASA = -1
        frmMain.picPQ.Visible = True

        ' RA wins when both buttons are enabled. DisplayPrePQ sets Enabled from the tbl_fan_pq
        ' rows and the rotation flag.
        If frmMain.cmdRA.Enabled = True Then
            frmMain.cmdRA_Click(frmMain.cmdRA, New System.EventArgs())
        ElseIf frmMain.cmdSA.Enabled = True Then
            frmMain.cmdSA_Click(frmMain.cmdSA, New System.EventArgs())
        Else
            ' Neither RA nor SA has data: the grid keeps only its first row, the labels are
            ' blanked and the curve picture is hidden.
            frmMain.flexRA.Rows.Count = 1 'Ver.1004
            frmMain.lblP1.Text = ""
            frmMain.lblQ1.Text = ""
            frmMain.picPQ.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Enables or disables the RA/SA buttons, builds and enables the notch buttons for the current
    ''' row, and returns the grille from GetNotch_Calc_Setting in intGrille.
    ''' </summary>
    Private Sub DisplayPrePQ(ByVal strHinban As String, ByRef intGrille As Short)
        Dim intNotch_01 As Short
        Dim intNotchF_01 As Short
        Dim intNotch_02 As Short
        Dim intNotchF_02 As Short
        Dim intSpecNotch_W As Short
        Dim intLoop As Short
        Dim intLoop2 As Short
        Dim intNotchOnOffRow As Short
        'Ver.2011
        Dim recORG As Integer
        Dim intRotation As Short
        Dim intFound_W As Short
        Dim strMainPN_W As String

        Dim intBuzaiID_W As Short

        Dim sngQ_W As Single
        Dim sngP_W As Single
        Dim sngQ0() As Single
        Dim sngP0() As Single

        strMainPN_W = GetMainPN(strHinban)

        '銘板PNから部材IDを求める
        intBuzaiID_W = CIntSafty(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.BuzaiID))

        intGrille = 0

        ' The two notch values filled alongside the grille are used further down as defaults when
        ' the row's notch columns are both zero.
        intGrille = GetNotch_Calc_Setting(strHinban, intNotch_01, intNotchF_01)

        ' Stays 0 when tbl_Hontai has no row for the main PN or Flg_rotation is NULL.
        intRotation = 0
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strMainPN_W, "'", "''") & "' Order by MainPN"
        gdbRDMst = gcmdMst.ExecuteReader
        ' Only the first matching row is used (Exit While), both for the rotation flag and for
        ' recORG.
        While gdbRDMst.Read()

            'Ver.2010
            If IsDBNull(gdbRDMst("Flg_rotation")) = False Then
                intRotation = CIntSafty(gdbRDMst("Flg_rotation"))
            End If
            ' recORG feeds the IsKityou_51New and IsGyoumu10 checks that hide and re-select
            ' notches below.
            recORG = CLngSafty(gdbRDMst("KikiFlg_N").ToString)
            Exit While
        End While

        gdbRDMst.Close()

        'Ver.2011.0
        frmMain.flexRA.Tag = intGrille
        ' The stored notch is 1-based, so 1 is subtracted to get a button index. A stored 0 gives
        ' -1, which matches no button, so none is highlighted. SelectRASA 0 reads column 14; any
        ' other value reads column 17.
        If SelectRASA = 0 Then
            intSpecNotch_W = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 14) - 1
        Else
            intSpecNotch_W = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 17) - 1
        End If

        ' From here on strHinban holds the GetMainPN_D form. All later tbl_fan_pq queries and
        ' spline calls use it.
        strHinban = GetMainPN_D(strHinban)

        ' RA uses LIKE 'EA%', so any EA-prefixed code (EA, EAT, EAA, EAB) enables it. SA needs an
        ' exact 'SA' match.
        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(strHinban, "'", "''") & "' AND SAEA LIKE 'EA%' Order by PN"
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
            frmMain.cmdRA.Enabled = False
            If frmMain.cmdRA.BackColor <> Control.DefaultBackColor Then
                frmMain.cmdRA.BackColor = Control.DefaultBackColor
            End If
            ' Columns 12 and 13 are cleared only when a data row is selected; row 0 is left
            ' untouched.
            If frmMain.flexSystem2.Row > 0 Then
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 13) = 0
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 12) = 0
            End If
        Else
            frmMain.cmdRA.Enabled = True
        End If
        gdbRDMst.Close()

        ' With the rotation flag 1, column 30 decides the side. A value of 1 disables RA and a
        ' value of 0 disables SA, so at most one of the two stays enabled by this rule.
        If intRotation = 1 Then
            If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 30) = 1 Then
                frmMain.cmdRA.Enabled = False
                If frmMain.cmdRA.BackColor <> Control.DefaultBackColor Then
                    frmMain.cmdRA.BackColor = Control.DefaultBackColor
                End If
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 13) = 0
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 12) = 0
            End If
        End If

        'Ver.2011.0
        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(strHinban, "'", "''") & "' AND SAEA='SA' Order by PN"
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
            frmMain.cmdSA.Enabled = False
            If frmMain.cmdSA.BackColor <> Control.DefaultBackColor Then
                frmMain.cmdSA.BackColor = Control.DefaultBackColor
            End If
            If frmMain.flexSystem2.Row > 0 Then
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 16) = 0
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 15) = 0
            End If
        Else
            frmMain.cmdSA.Enabled = True
        End If
        gdbRDMst.Close()

        If intRotation = 1 Then
            If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 30) = 0 Then
                frmMain.cmdSA.Enabled = False
                If frmMain.cmdSA.BackColor <> Control.DefaultBackColor Then
                    frmMain.cmdSA.BackColor = Control.DefaultBackColor
                End If
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 16) = 0
                frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 15) = 0
            End If
        End If
        'End Ver.2010

        intNotchF_02 = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 19)
        ' When both notch columns are zero, the GetNotch_Calc_Setting values are used and written
        ' back, so the next call finds them set.
        intNotch_02 = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 18)

        If intNotchF_02 = 0 And intNotch_02 = 0 Then
            intNotch_02 = intNotch_01
            intNotchF_02 = intNotchF_01
            frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 19) = intNotchF_02
            frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 18) = intNotch_02
        End If

        ' picPQ.Tag carries the notch count for the picture's own handlers.
        frmMain.picPQ.Tag = intNotch_02

        'Notch選択をクリア
        frmMain.cboNotch.Items.Clear()
        'Notch数と表示間隔を決定する
        SetNotch(intNotchF_02, frmMain.cboNotch)

        ' One button per combo item. Example: column value 3 gives index 2, so button 2 turns
        ' LightSalmon and SelectNoti becomes 3 (1-based).
        For intLoop = 0 To frmMain.cboNotch.Items.Count - 1
            frmMain.cmdNoti(intLoop).Text = frmMain.cboNotch.Items.Item(intLoop).ToString
            frmMain.cmdNoti(intLoop).Visible = True
            frmMain.cmdNoti(intLoop).Enabled = True
            If intLoop = intSpecNotch_W Then
                frmMain.cmdNoti(intLoop).BackColor = Color.LightSalmon
                SelectNoti = intLoop + 1
            Else
                frmMain.cmdNoti(intLoop).BackColor = Control.DefaultBackColor
            End If
        Next intLoop

        '強弱なしの場合の先頭Notchのキャプションを変更
        If intNotch_02 = 1 And frmMain.cmdNoti(0).Text = "" Then
            ' Only a single-notch product whose first caption came back empty gets this caption.
            frmMain.cmdNoti(0).Text = "強弱なし"
        End If

        'Notchボタン　表示・非表示設定（Notchボタンを初期化）
        For intLoop = intNotch_02 To 15
            frmMain.cmdNoti(intLoop).Visible = False
        Next intLoop

        intNotchOnOffRow = 0
        'Ver.1002
        intBuzaiID_W = 0

        ' intBuzaiID_W is 0 unless column 2 equals one of the five category strings tested below,
        ' in which case it is 1. SetNotchOnOff takes that value to fill lstNotchOnOff.
        frmMain.lstNotchOnOff.Items.Clear()

        'Ver.2011.0
        If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "局所" Then
            intBuzaiID_W = 1
        End If
        If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "空調" Then
            intBuzaiID_W = 1
        End If
        If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "循環" Then
            intBuzaiID_W = 1
        End If
        If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "PAC" Then
            intBuzaiID_W = 1
        End If
        If frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 2) = "*局所" Then
            intBuzaiID_W = 1
        End If
        'End Ver.2011.0

        'P-Q情報取得時にオンオフ情報も取得する
        SetNotchOnOff(strMainPN_W, intBuzaiID_W, frmMain.lstNotchOnOff)

        ' With an empty on/off list every visible button stays enabled. Otherwise each visible
        ' button is enabled only if its 1-based number is in the list. The inner loop stops at the
        ' first entry above the button, so the list must be ascending. Example: list {1,3} enables
        ' buttons 0 and 2 and leaves button 1 disabled.
        If frmMain.lstNotchOnOff.Items.Count > 0 Then
            For intLoop = 0 To 15
                If frmMain.cmdNoti(intLoop).Visible = False Then
                    Exit For
                Else
                    frmMain.cmdNoti(intLoop).Enabled = False
                    For intLoop2 = 0 To frmMain.lstNotchOnOff.Items.Count - 1
                        intNotchOnOffRow = CIntSafty(frmMain.lstNotchOnOff.Items(intLoop2).ToString) - 1
                        If intNotchOnOffRow > intLoop Then
                            Exit For
                        ElseIf intNotchOnOffRow = intLoop Then
                            frmMain.cmdNoti(intLoop).Enabled = True
                            Exit For
                        End If
                    Next intLoop2
                End If
            Next intLoop

            ' For these product kinds, disabled buttons captioned "." are hidden entirely. This
            ' happens only when the on/off list had entries.
            If IsKityou_51New(recORG) = 1 Then
                For intLoop = 0 To 15
                    If frmMain.cmdNoti(intLoop).Enabled = False Then
                        If frmMain.cmdNoti(intLoop).Text = "." Then
                            frmMain.cmdNoti(intLoop).Visible = False
                        End If
                    End If
                Next intLoop
            End If

            If IsGyoumu10(recORG) = 1 Then
                For intLoop = 0 To 15
                    If frmMain.cmdNoti(intLoop).Enabled = False Then
                        If frmMain.cmdNoti(intLoop).Text = "." Then
                            frmMain.cmdNoti(intLoop).Visible = False
                        End If
                    End If
                Next intLoop
            End If
        End If

        'End Ver.1002

        If IsKityou_51New(recORG) = 1 Then

            ' Room for 51 curve points (indexes 0 to 50) for GetPqPointSpline to fill.
            ReDim sngQ0(50) 'Ver.1010
            ReDim sngP0(50) 'Ver.1010

            If SelectRASA = 0 Then
                intSpecNotch_W = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 14) - 1
            Else
                intSpecNotch_W = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 17) - 1
            End If

            ' An unset notch (-1) falls back to the first notch.
            If intSpecNotch_W = -1 Then intSpecNotch_W = 0

            ' flexPQPoint must be reloaded before the spline lookup reads it.
            SetPQPoint(strHinban)

            Call GetPqPointSpline(intSpecNotch_W + 1, L_W.Hz, SelectRASA, sngQ0, sngP0, strHinban, sngQ_W, sngP_W, 1)

            ' A result of (0,0) means the chosen notch has no curve. Notches 1 to 16 are tried in
            ' order and the first with data becomes the selection, written back to column 14 or 17
            ' and to column 20. If none has data, intNotch_02 = 0 hides the picture.
            If sngQ_W = 0 And sngP_W = 0 Then
                intFound_W = 0
                For intLoop = 0 To 15
                    Call GetPqPointSpline(intLoop + 1, L_W.Hz, SelectRASA, sngQ0, sngP0, strHinban, sngQ_W, sngP_W, 1)
                    If Not (sngQ_W = 0 And sngP_W = 0) Then
                        intSpecNotch_W = intLoop
                        SelectNoti = intLoop + 1
                        intFound_W = 1
                        Exit For
                    End If
                Next intLoop

                If intFound_W = 0 Then
                    intNotch_02 = 0
                Else
                    If SelectRASA = 0 Then
                        frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 14) = intSpecNotch_W + 1
                    Else
                        frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 17) = intSpecNotch_W + 1
                    End If
                    frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 20) = intSpecNotch_W + 1
                End If
            End If

        End If

        ' Visibility follows intNotch_02; only the all-empty search result above sets it to 0.
        If intNotch_02 = 0 Then
            frmMain.picPQ.Visible = False
        Else
            frmMain.picPQ.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Builds the duct resistance curve against the fan P-Q curve for the current RA/SA choice,
    ''' then draws both and re-clicks the selected notch.
    ''' </summary>
    Public Sub DisplayPQ(ByVal strHinban As String)
        Dim intCalcNotch_W As Short
        Dim intLoop As Short
        'Ver.2011
        Dim recORG As Integer
        Dim intRasa_W As Short
        Dim intNotch_02 As Short

        Dim strQNow_YB As String 'Ver.1010
        Dim strPNow_YB As String 'Ver.1010

        Dim sngQ As Single
        Dim sngMax_Q As Single
        Dim sngMax_P As Single

        Dim sngQ0(50) As Single 'Ver.1010
        Dim sngP0(50) As Single 'Ver.1010
        Dim aryNotchSpec_01(6) As Single

        intNotch_02 = 0
        recORG = 0
        ' The RA/SA choice is captured once and used for every later call in this method.
        intRasa_W = SelectRASA

        ' Cleared on every call so stale SQL or limits from the previous product cannot trigger
        ' the EAT check.
        gstrPQ_SQL = ""
        gstrRASA = ""
        gsngPr1Max = 0
        gintWCRetry = 0
        gstrFilter1 = ""
        gstrFilter2 = ""

        Dim sngP_L As Single
        Dim sngPr1_WC As Single
        Dim sngQ_WC As Single

        If SelectRASA = 1 Then
            gstrFilter1 = "" 'Ver.1004
            gstrFilter2 = "" 'Ver.1004
        End If

        ' CInt requires column 29 to hold a numeric value.
        recORG = CInt(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 29))

        ' At most two passes. Example: gsngPr1Max 150 against a limit of 120 sets gintWCRetry to 1
        ' and continues. The second pass reruns SetPQPoint, skips the check and exits.
        Do While True
            Call SetPQPoint(strHinban)

            ' gintCalcTei is 0 when lblQ0 evaluates to 0 and 1 otherwise.
            If CSngSafty(frmMain.lblQ0.Text) = 0 Then
                gintCalcTei = 0
            Else
                gintCalcTei = 1
            End If

            gintWC_Hantei = 0
            gsngPr1Max_52New = 0

            If SelectRASA = 0 And gintWCRetry = 0 Then
                ' The check runs only for RA, on the first pass, and only when SetPQPoint chose
                ' SAEA EAT or EAT2.
                If gstrPQ_SQL.IndexOf("'EAT") > 0 Then
                    sngQ_WC = 0
                    sngPr1_WC = 0
                    'Ver.1010
                    gintWC_Hantei = 1

                    Call CalcDuct(0, strHinban, intRasa_W, sngQ_WC, sngPr1_WC)

                    If IsKityou_51New(recORG) = 1 Then
                        gsngPr1Max_52New = gsngPr1Max
                    Else
                        gsngPr1Max_52New = 0
                    End If
                    gintWC_Hantei = 0

                    ' The limit stays 0 when tbl_Hontai has no row or WC_EA_JYOUGEN is NULL, so
                    ' any positive gsngPr1Max then forces the retry. Products of the
                    ' IsKityou_51New kind leave the loop before the limit is read.
                    If gsngPr1Max > 0 Then
                        If IsKityou_51New(recORG) = 1 Then
                            Exit Do
                        End If
                        Dim sngMaxPr As Single = 0
                        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(GetMainPN(strHinban), "'", "''") & "'"
                        gdbRDMst = gcmdMst.ExecuteReader
                        If gdbRDMst.HasRows = False Then
                        Else
                            While gdbRDMst.Read()
                                If IsDBNull(gdbRDMst("WC_EA_JYOUGEN")) = False Then
                                    sngMaxPr = CSngSafty(gdbRDMst("WC_EA_JYOUGEN"))
                                End If
                            End While
                        End If
                        gdbRDMst.Close()

                        '上限圧損を超えている場合、上限値の圧損を適用する
                        If gsngPr1Max > sngMaxPr Then
                            gintWCRetry = 1
                            Continue Do
                        End If
                    End If
                End If
            End If
            Exit Do
        Loop

        ' For these products the working point comes from calcYuatu and is written into
        ' lblQ0/lblP1. The duct curve below is skipped. Other products get the Yuatu globals
        ' cleared.
        If IsYuuatuSangyou(recORG) >= 1 Then 'Ver.2011
            Dim intBU0 As Short
            Dim intBU1 As Short
            Dim intSElectRowB1 As Short
            Dim intBUzaiG As Short
            Dim intCnt2 As Short
            Dim ff As Short
            Dim sngY1_Q As Single
            Dim sngY1 As Single

            intBU0 = CShort(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 7))
            intBU1 = CShort(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 8))

            ff = 0
            intBUzaiG = 0
            intSElectRowB1 = 0
            intCnt2 = 0

            sngY1_Q = 0
            sngY1 = 0

            intSElectRowB1 = -1
            gstrYuatuBuzai0 = ""
            gstrYuatuBuzai1 = ""
            gstrYuatuBuzai2 = ""
            gstrYuatuBuzai3 = ""
            gintSelectNotchY = 0
            gintYuatuBuzaiGF = 0
            ' Finds the first flexBuzai row for intBU0 in column 1, then scans forward for the
            ' first row with the same value and column 4 equal to "E" or "F". Column 3 of that
            ' row, trimmed, becomes gstrYuatuBuzai0; if there is no such row it stays "".
            intBUzaiG = frmMain.flexBuzai.FindRow(CStr(intBU0), 1, 1, False, True, False) 'Ver.1012
            '送風機型式で検索する
            If intBUzaiG <> -1 Then
                For intCnt2 = intBUzaiG To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(intCnt2, 1) = intBU0 Then
                        If frmMain.flexBuzai.Item(intCnt2, 4) = "E" Or frmMain.flexBuzai.Item(intCnt2, 4) = "F" Then
                            intSElectRowB1 = intCnt2
                            Exit For
                        End If
                    End If
                Next intCnt2
            End If
            If intSElectRowB1 <> -1 Then
                gstrYuatuBuzai0 = Trim(frmMain.flexBuzai.Item(intSElectRowB1, 3))
            End If

            ' In the flexBuzaiYuatu row for intBU1, columns 2, 4 and 6 hold flags: a value of 1
            ' takes the name from columns 3, 5 and 7. Column 10 sets the GF flag. With no row all
            ' of these stay cleared.
            ff = frmMain.flexBuzaiYuatu.FindRow(CStr(intBU1), 1, 1, False, True, False)
            If ff = -1 Then
            Else
                If frmMain.flexBuzaiYuatu.Item(ff, 2) = 1 Then
                    gstrYuatuBuzai1 = Trim(frmMain.flexBuzaiYuatu.Item(ff, 3))
                End If
                If frmMain.flexBuzaiYuatu.Item(ff, 4) = 1 Then
                    gstrYuatuBuzai2 = Trim(frmMain.flexBuzaiYuatu.Item(ff, 5))
                End If
                If frmMain.flexBuzaiYuatu.Item(ff, 6) = 1 Then
                    gstrYuatuBuzai3 = Trim(frmMain.flexBuzaiYuatu.Item(ff, 7))
                End If
                If frmMain.flexBuzaiYuatu.Item(ff, 10) = 1 Then
                    gintYuatuBuzaiGF = 1 ' GFフラグ
                Else
                    gintYuatuBuzaiGF = 0 ' GFフラグ
                End If
            End If
            '送風機名判定用 'Ver.1011Pro
            gintRoofUnit = IsRoofUnit(GetKikiFlg_N(strHinban))
            gintSelectNotchY = CIntSafty(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.SelectNotch))
            Call calcYuatu(strHinban, sngY1_Q, sngY1)
            frmMain.lblQ0.Text = CStr(sngY1_Q)
            frmMain.lblP1.Text = CStr(sngY1)

        Else
            gstrYuatuBuzai0 = ""
            gstrYuatuBuzai1 = ""
            gstrYuatuBuzai2 = ""
            gstrYuatuBuzai3 = ""
            gintSelectNotchY = 0
            gintYuatuBuzaiGF = 0
        End If

        strQNow_YB = frmMain.lblQ0.Text 'Ver.1010
        strPNow_YB = frmMain.lblP1.Text 'Ver.1010

        Dim intNotch_W As Short
        Dim intNotchCnt_W As Short
        Dim sngQ_W As Single
        Dim sngQ0_W As Single

        sngMax_Q = 0
        sngMax_P = 0
        intLoop = 0
        sngQ = 0
        sngP_L = 0

        intCalcNotch_W = L_W.Hz

        ' The maximum Q and P come from notch 1. If notch 1 gives (0,0), notches 2 up to the row's
        ' SelectNotch value are tried. If all are empty, both maxima stay 0.
        Call GetPqPointSpline(1, intCalcNotch_W, intRasa_W, sngQ0, sngP0, strHinban, sngMax_Q, sngMax_P, 1)
        If sngMax_Q = 0 And sngMax_P = 0 Then
            intNotchCnt_W = CIntSafty(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, HontaiIndex.SelectNotch))
            intNotch_W = 0
            For intNotch_W = 2 To intNotchCnt_W
                Call GetPqPointSpline(intNotch_W, intCalcNotch_W, intRasa_W, sngQ0, sngP0, strHinban, sngMax_Q, sngMax_P, 1)
                If Not (sngMax_Q = 0 And sngMax_P = 0) Then
                    Exit For
                End If
            Next intNotch_W
        End If

        ' All 501 entries are cleared, so any point the loop below does not store stays 0.
        For intLoop = 0 To 500
            gdblCalcZX(intLoop) = 0
            gdblCalcZY(intLoop) = 0
        Next intLoop

        If IsYuuatuSangyou(recORG) >= 1 Then
        Else
            ' The step is max Q / 20 across 21 points. Example: max Q 10 and sngQ0(0) = 2 give 2,
            ' 2.5, 3 and so on, clamped at 10 once reached. Each CalcDuct pressure is stored
            ' beside its Q.
            sngQ0_W = sngMax_Q / CSng(20)
            sngQ_W = 0
            For intLoop = 0 To 20
                If intLoop = 0 Then
                    sngQ = sngQ0(intLoop)
                Else
                    sngQ = sngQ_W + sngQ0_W
                    If sngQ > sngMax_Q Then
                        sngQ = sngMax_Q
                    End If
                End If

                Call CalcDuct(0, strHinban, intRasa_W, sngQ, sngP_L)
                ' At zero flow a positive duct pressure is forced to 0 unless gintGFFlg is 1.
                If sngQ = 0 Then
                    If gintGFFlg = 1 Then
                    Else
                        If sngP_L > 0 Then
                            sngP_L = 0
                        End If
                    End If
                End If

                ' The curve stops once duct pressure exceeds the fan's maximum P. Points stored
                ' before that remain.
                If sngP_L > sngMax_P Then
                    Exit For
                End If

                If sngQ > sngMax_Q Then
                    Exit For
                End If

                gdblCalcZX(intLoop) = sngQ
                gdblCalcZY(intLoop) = sngP_L
                sngQ_W = sngQ
            Next intLoop
        End If

        ' Draws using the label values. For the Yuuatu branch these are the calcYuatu results
        ' written above.
        Call DisplayPQPipeSpline(1, Trim(strHinban), intRasa_W, CSngSafty(frmMain.lblQ0.Text), CSngSafty(frmMain.lblP1.Text))

        ' An unset selection (0) falls back to the first notch, so the click always has a button.
        If SelectNoti = 0 Then SelectNoti = 1
        frmMain.cmdNoti_Click(frmMain.cmdNoti(SelectNoti - 1), New System.EventArgs())

    End Sub

    ''' <summary>
    ''' Chooses the SAEA code and grille for the current row, then loads the matching tbl_fan_pq
    ''' rows into flexPQPoint. It leaves the query in gstrPQ_SQL and the code in gstrRASA.
    ''' </summary>
    Public Sub SetPQPoint(ByVal strHinban As String)
        Dim intGaihen As Short
        Dim intKikiFlg_N As Integer
        Dim intGrille As Short
        Dim intBuzaiID As Short
        Dim intFilterNo As Short 'Ver.1000
        Dim intEAFlg As Short
        Dim intEATFlg As Short
        Dim intEATKo As Short
        'Ver.2011
        Dim strSAEA_W As String

        intGrille = 0
        intGaihen = 0
        intFilterNo = 0
        intKikiFlg_N = 0

        ' SelectRASA 0 means EA; any other value, including -1, means SA.
        If SelectRASA = 0 Then 'Ver.1002
            strSAEA_W = "EA"
        Else
            strSAEA_W = "SA"
        End If
        strHinban = GetMainPN(strHinban)
        intKikiFlg_N = GetKikiFlg_N(strHinban)

        intFilterNo = 0
        intBuzaiID = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 8)

        ' intFilterNo counts the WC points of the column-8 part, ignoring rows whose AiteBuzaiID
        ' is 9999.
        gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='WC' AND AiteBuzaiID<>9999 Order by SubNo"
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read()
            intFilterNo = intFilterNo + 1
        Loop

        gdbRD.Close()
        'End Ver.1000

        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strHinban, "'", "''") & "'"
        gdbRDMst = gcmdMst.ExecuteReader
        ' The grille comes from the last tbl_Hontai row read and stays 0 when there is none.
        While gdbRDMst.Read()
            Dim strGrille_W As String 'Ver.1005
            strGrille_W = gdbRDMst("grille").ToString 'Ver.1005
            intGrille = CIntSafty(strGrille_W) 'Ver.1005
        End While

        gdbRDMst.Close()

        ' A grille of 999 is replaced by a count of SA points. For RA with no SA points, RA points
        ' are counted instead.
        If intGrille = 999 Then

            intGrille = 0
            gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='SA' AND AiteBuzaiID<>9999 Order by SubNo"

            gdbRD = gcmd.ExecuteReader
            Do While gdbRD.Read()
                intGrille = intGrille + 1
            Loop

            gdbRD.Close()

            If SelectRASA = 0 And intGrille = 0 Then
                gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='RA' AND AiteBuzaiID<>9999 Order by SubNo"
                gdbRD = gcmd.ExecuteReader
                Do While gdbRD.Read()
                    intGrille = intGrille + 1
                Loop

                gdbRD.Close()

            End If
        End If

        intEAFlg = 0
        intEATFlg = 0
        If SelectRASA = 0 Then
            Dim strMainPN_D As String
            strMainPN_D = strHinban
            strMainPN_D = GetMainPN_D(strHinban)
            'EAT確定
            gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(strMainPN_D, "'", "''") & "' AND SAEA='EAT' AND Hz=" & L_W.Hz
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = True Then
                intEAFlg = 1
            End If
            gdbRDMst.Close()

            'EAA確定
            gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN='" & Replace(strMainPN_D, "'", "''") & "' AND SAEA='EAA' AND Hz=" & L_W.Hz
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = True Then
                intEATFlg = 1
            End If
            gdbRDMst.Close()

            ' When EAT curves exist the WC count picks the code: 0 gives EA, 1 gives EAT, 2 or
            ' more gives EAT2.
            If intEAFlg = 1 Then
                Select Case intFilterNo
                    Case 0
                        strSAEA_W = "EA"
                    Case 1
                        strSAEA_W = "EAT"
                    Case Else
                        strSAEA_W = "EAT2"
                End Select
            End If

            ' EAA curves are checked after EAT, so they override it. The first EA point's SubNo
            ' decides: 1 gives EAA, 2 gives EAB, and anything else, including no row (SubNo 0),
            ' gives EA.
            If intEATFlg = 1 Then
                intEATKo = 0
                gcmd.CommandText = "select * from tblPointD WHERE BuzaiID=" & intBuzaiID & " AND SR='EA' AND AiteBuzaiID<>9999 Order by SubNo"
                gdbRD = gcmd.ExecuteReader
                While gdbRD.Read()
                    intEATKo = gdbRD.Item("SubNo")
                    Exit While
                End While
                gdbRD.Close()
                Select Case intEATKo - 1
                    Case 0
                        strSAEA_W = "EAA"
                    Case 1
                        strSAEA_W = "EAB"
                    Case Else
                        strSAEA_W = "EA"
                End Select
            End If
        End If
        'End Ver.2011.0

        strHinban = GetMainPN_D(strHinban)

        ' The base query matches PN, SAEA, the current Hz and the grille. Filters are appended
        ' below and the sort goes last.
        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE " _
            & "PN='" & Replace(strHinban, "'", "''") _
            & "' AND SAEA='" & strSAEA_W _
            & "' AND Hz=" & L_W.Hz _
            & " AND grille=" & intGrille

        Dim strRoom_W As String
        Dim strKig_W As String
        strRoom_W = ""
        strKig_W = ""

        Debug.Print(CStr(frmMain.flexSystem2.Row))
        strRoom_W = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 24) 'Ver.1005.08
        strKig_W = frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 25) 'Ver.1005.09

        ' Filter1 always takes column 24. Filter2 is kept only as "N1". The query adds Filter1
        ' only when it is non-empty and Filter2 only for N1, so other Filter2 values do not narrow
        ' the rows.
        gstrFilter1 = strRoom_W 'Ver.1005
        gstrFilter2 = strKig_W 'Ver.1005

        If gstrFilter2 <> "N1" Then
            gstrFilter2 = "" 'Ver.1005
        End If

        If strRoom_W <> "" Then
            gcmdMst.CommandText &= " AND Filter1='" & Replace(strRoom_W, "'", "''") & "'"
        End If

        If strKig_W = "N1" Then
            gcmdMst.CommandText &= " AND Filter2='N1'"
        End If

        gcmdMst.CommandText &= " Order by PN,notch"

        '最終SQL文を持っておく
        gstrPQ_SQL = gcmdMst.CommandText
        gstrRASA = strSAEA_W

        ' The grid is emptied first, so a query with no rows leaves flexPQPoint with no columns or
        ' rows.
        frmMain.flexPQPoint.ColumnCount = 0
        frmMain.flexPQPoint.Rows.Clear()

        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
            If L_W.Hz = 60 Then

            End If
        Else
            Dim intCnt As Integer

            ' One grid column per field, headed by the field name.
            For intCnt = 0 To gdbRDMst.FieldCount - 1
                frmMain.flexPQPoint.Columns.Add("Column" & intCnt + 1,
                                                gdbRDMst.GetName(intCnt))
            Next

            Dim drgMain As DataGridViewRow
            Dim intMainLoop As Short
            Dim intLoopCount As Short

            'Ver.2011
            drgMain = frmMain.flexPQPoint.Rows.Item(0)

            intMainLoop = 1
            intLoopCount = 0

            ' Each record appends a grid row and writes every field as a string. DataGridView.Item
            ' takes the column first, then the row index held in intLoopCount.
            While gdbRDMst.Read()

                frmMain.flexPQPoint.Rows.Add()
                intMainLoop = 0

                For intCnt = 0 To gdbRDMst.FieldCount - 1
                    frmMain.flexPQPoint.Item(intCnt, intLoopCount).Value = gdbRDMst(intCnt).ToString
                Next
                intLoopCount = intLoopCount + 1

            End While

        End If

        gdbRDMst.Close()

        If IsYuuatuSangyou(GetKikiFlg_N(strHinban)) >= 1 Then
        End If

    End Sub

End Module
