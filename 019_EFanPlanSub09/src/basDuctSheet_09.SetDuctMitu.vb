' Records one duct row from the main grid on the duct estimate form, then rebuilds that form's
' duct part list, piece counts and amounts from every length recorded so far. The row's length
' goes into a list box chosen by type prefix and size, and into the need-length grid. For each
' nonzero cell of that grid, matching parts are read from tblDuctHin, priced with GetTanka, and
' each recorded length is split into pieces by CalcDuctHon. The pieces add to the list's quantity
' and amount columns and to the tblCon_S, tblCon_N and tblCon_N2 counters. Tugite settings are
' then loaded from tblMituSitei or the group rate table, the option buttons are set, SetTugite_09
' runs, quantity and amount are copied to columns 10 and 11, and the copy button handler is
' invoked.
Option Strict Off
Option Explicit On
Partial Module basDuctSheet_09

    ''' <summary>
    ''' intRowSN is a row index in frmMain.flexDuctSN, and frmDuctMitu must already be loaded. The
    ''' result is True after a full run and False when the estimate name has an unsupported prefix.
    ''' It is Nothing when the error handler exits, because no result is assigned on that path.
    ''' </summary>
    Public Function SetDuctMitu_09(ByVal intRowSN As Short) As Object '__  20060105 Dim Rowは、Byval に修正
        '概要:  ダクト見積シート に部品を自動で設置
        '返送値:処理の成否＝True:OK

        On Error GoTo ERRORHANDLER

        Dim dbCON As OleDb.OleDbCommand
        Dim i, j, k, l, m As Short
        Dim h As Short
        Dim intLenMAX As Integer
        Dim intCTRLNO As Short
        Dim strSyu, strDCol(100), strNewSyu As String
        Dim intDrow(100) As Short
        Dim intDcol(100) As Short
        Dim intDFigure(100) As Integer
        Dim intMergeCnt As Short

        'デフォールトデータ
        Dim ctl As Object
        Dim intDefaultMAX As Integer

        'ダミー
        Dim arr_NON_Figure_MAX As Integer

        'ダクト関連
        Dim intDLen, n As Short
        Dim intNo, intMAX As Integer
        Dim strSyu2 As String
        Dim intSonota As Integer
        Dim strHonsu As String
        Dim intHonsu As Integer
        Dim intHO As Integer
        Dim intRow As Integer
        Dim intJag1, intJag2, intJag0 As Short

        Dim intCTRLNo_S As Integer

        '-----  No33  検査対象は標準図のF,SPを含む -----
        Dim curHojyoSum As Double
        Dim strANA As String
        Dim intTOL As Integer
        Dim strTOL As String
        Dim objTOL As Object
        Dim curTOL As Single
        Dim curTCS As Object
        Dim intJagDTL As Integer
        Dim intJagTOL As Integer
        Dim intTotalRow As Short
        '-----  No33  検査対象は標準図のF,SPを含む -----

        Dim blnTANKA1Flg As Boolean
        Dim curTANKA1 As Double
        Dim g As Short
        Dim strTOLDriverNm As String
        Dim curHO As Double
        Dim strHinName As String
        Dim intHINBAN As Object

        Dim curTOLWork As Double
        Dim workDbl As Single
        Dim workDbl1 As Integer
        Dim workDbl2 As Single
        Dim intmm As Short
        Dim sMitusnNm As String
        Dim sMitusnNm2 As String

        Dim strMsg As String
        Dim i1 As Short
        Dim i2 As Short
        Dim curWork As Double

        Dim strMst As String

        Dim intFYVB As Integer
        Dim intZai As Integer
        Dim intHood As Integer

        Dim StrLineUnCheck As String

        Dim strKataba As String

        Dim strMituNm As String

        ' These arrays are filled per catalogue row, with index g running from the longest part to
        ' the shortest. They have upper bound 15, so they hold 16 entries.
        Dim arrD_ctl_No(15) As Short ' Copy_Mitu用
        Dim arrD_ctl_NoHonsu(100) As Integer ' Copy_Mitu用
        Dim arrD_Ductlen(15) As Single      ' Copy_Mitu用
        Dim arrW_Ductlen(15) As Single      ' Copy_Mitu用
        Dim arrD_ctl_Figure(15) As Integer      ' Copy_Mitu用

        Dim arrMituSitei() As Short

        Dim strMitu() As String

        Dim strHACHI1 As String
        Dim strHACHI2 As String
        Dim strNMattyou As Single

        Dim strMottoTable As String
        Dim strMottoTougoNeedLength As String
        Dim intC As Short
        Dim intFYVBParam As Integer

        curTANKA1 = 0
        curHO = 0
        intMergeCnt = 0

        strMsg = ""
        sMitusnNm2 = ""

        ReDim strMitu(3)

        strMottoTable = ""

        ReDim arrMituSitei(1050)

        intC = 14

        intFYVB = 0

        '長さ
        For i = 0 To 7
            tblCon_N(i) = 0
            tblCon_N2(i) = 0
            tblCon_S(i) = 0
        Next

        StrLineUnCheck = ""

        dbCON = New OleDb.OleDbCommand
        dbCON.Connection = gcnDatabase

        'ダクト見積書
        sMitusnNm = frmMain.flexDuctSN.Item(intRowSN, 11)    '見積書No

        ' The size is stored in metres and scaled to millimetres here, so 0.15 becomes 150. The
        ' result is converted implicitly to Short.
        intmm = frmMain.flexDuctSN.Item(intRowSN, 12) * 1000  'サイズ
        strNMattyou = frmMain.flexDuctSN.Item(intRowSN, 13) ' 寸法

        ' The detail ID goes into the _ID list box at the same moment the length goes into its
        ' partner list. The two lists therefore stay aligned by item index.
        j = CShort(frmMain.flexDuctSN.Item(intRowSN, 4))  'ダクト詳細
        strSyu = ""

        ' The size index does not follow size order: 150, 125, 100, 50, 75, 200, 250 and 300 map
        ' to 0 through 7. Any other size leaves intSonota at its initial 0.
        Select Case intmm
            Case 150
                intSonota = 0
            Case 125
                intSonota = 1
            Case 100
                intSonota = 2
            Case 50
                intSonota = 3
            Case 75
                intSonota = 4
            Case 200
                intSonota = 5
            Case 250
                intSonota = 6
            Case 300
                intSonota = 7
        End Select

        ' Only names starting with N or S go on. Any other name returns False before any control
        ' on the form changes.
        Select Case Left(sMitusnNm, 1)

            Case "N", "S"


            Case Else
                SetDuctMitu_09 = False
                Exit Function

        End Select

        sMitusnNm2 = sMitusnNm

        ' Split gives the text before the first hyphen in strMitu(0), so "N3-..." yields "N3". A
        ' name without a hyphen is used whole.
        strMitu = Split(sMitusnNm2, "-")
        Select Case strMitu(0)
            ' Each case appends the length and the ID to the list boxes at the same size index. A
            ' prefix outside N0 to N50 and S0 to S30 returns False with nothing added.
            Case "N0" : frmDuctMitu.lstN0(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN0_ID(intSonota).Items.Add(j)
            Case "N1" : frmDuctMitu.lstN1(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN1_ID(intSonota).Items.Add(j)
            Case "N2" : frmDuctMitu.lstN2(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN2_ID(intSonota).Items.Add(j)
            Case "N3" : frmDuctMitu.lstN3(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN3_ID(intSonota).Items.Add(j)
            Case "N4" : frmDuctMitu.lstN4(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN4_ID(intSonota).Items.Add(j)
            Case "N5" : frmDuctMitu.lstN5(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN5_ID(intSonota).Items.Add(j)
            Case "N6" : frmDuctMitu.lstN6(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN6_ID(intSonota).Items.Add(j)
            Case "N7" : frmDuctMitu.lstN7(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN7_ID(intSonota).Items.Add(j)
            Case "N8" : frmDuctMitu.lstN8(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN8_ID(intSonota).Items.Add(j)
            Case "N9" : frmDuctMitu.lstN9(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN9_ID(intSonota).Items.Add(j)
            Case "N10" : frmDuctMitu.lstN10(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN10_ID(intSonota).Items.Add(j)
            Case "N11" : frmDuctMitu.lstN11(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN11_ID(intSonota).Items.Add(j)
            Case "N12" : frmDuctMitu.lstN12(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN12_ID(intSonota).Items.Add(j)
            Case "N13" : frmDuctMitu.lstN13(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN13_ID(intSonota).Items.Add(j)
            Case "N14" : frmDuctMitu.lstN14(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN14_ID(intSonota).Items.Add(j)
            Case "N15" : frmDuctMitu.lstN15(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN15_ID(intSonota).Items.Add(j)
            Case "N16" : frmDuctMitu.lstN16(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN16_ID(intSonota).Items.Add(j)
            Case "N17" : frmDuctMitu.lstN17(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN17_ID(intSonota).Items.Add(j)
            Case "N18" : frmDuctMitu.lstN18(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN18_ID(intSonota).Items.Add(j)
            Case "N19" : frmDuctMitu.lstN19(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN19_ID(intSonota).Items.Add(j)
            Case "N20" : frmDuctMitu.lstN20(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN20_ID(intSonota).Items.Add(j)
            Case "N21" : frmDuctMitu.lstN21(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN21_ID(intSonota).Items.Add(j)
            Case "N22" : frmDuctMitu.lstN22(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN22_ID(intSonota).Items.Add(j)
            Case "N23" : frmDuctMitu.lstN23(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN23_ID(intSonota).Items.Add(j)
            Case "N24" : frmDuctMitu.lstN24(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN24_ID(intSonota).Items.Add(j)
            Case "N25" : frmDuctMitu.lstN25(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN25_ID(intSonota).Items.Add(j)
            Case "N26" : frmDuctMitu.lstN26(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN26_ID(intSonota).Items.Add(j)
            Case "N27" : frmDuctMitu.lstN27(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN27_ID(intSonota).Items.Add(j)
            Case "N28" : frmDuctMitu.lstN28(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN28_ID(intSonota).Items.Add(j)
            Case "N29" : frmDuctMitu.lstN29(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN29_ID(intSonota).Items.Add(j)
            Case "N30" : frmDuctMitu.lstN30(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN30_ID(intSonota).Items.Add(j)
            Case "N31" : frmDuctMitu.lstN31(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN31_ID(intSonota).Items.Add(j)
            Case "N32" : frmDuctMitu.lstN32(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN32_ID(intSonota).Items.Add(j)
            Case "N33" : frmDuctMitu.lstN33(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN33_ID(intSonota).Items.Add(j)
            Case "N34" : frmDuctMitu.lstN34(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN34_ID(intSonota).Items.Add(j)
            Case "N35" : frmDuctMitu.lstN35(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN35_ID(intSonota).Items.Add(j)
            Case "N36" : frmDuctMitu.lstN36(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN36_ID(intSonota).Items.Add(j)
            Case "N37" : frmDuctMitu.lstN37(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN37_ID(intSonota).Items.Add(j)
            Case "N38" : frmDuctMitu.lstN38(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN38_ID(intSonota).Items.Add(j)
            Case "N39" : frmDuctMitu.lstN39(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN39_ID(intSonota).Items.Add(j)
            Case "N40" : frmDuctMitu.lstN40(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN40_ID(intSonota).Items.Add(j)
            Case "N41" : frmDuctMitu.lstN41(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN41_ID(intSonota).Items.Add(j)
            Case "N42" : frmDuctMitu.lstN42(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN42_ID(intSonota).Items.Add(j)
            Case "N43" : frmDuctMitu.lstN43(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN43_ID(intSonota).Items.Add(j)
            Case "N44" : frmDuctMitu.lstN44(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN44_ID(intSonota).Items.Add(j)
            Case "N45" : frmDuctMitu.lstN45(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN45_ID(intSonota).Items.Add(j)
            Case "N46" : frmDuctMitu.lstN46(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN46_ID(intSonota).Items.Add(j)
            Case "N47" : frmDuctMitu.lstN47(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN47_ID(intSonota).Items.Add(j)
            Case "N48" : frmDuctMitu.lstN48(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN48_ID(intSonota).Items.Add(j)
            Case "N49" : frmDuctMitu.lstN49(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN49_ID(intSonota).Items.Add(j)
            Case "N50" : frmDuctMitu.lstN50(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstN50_ID(intSonota).Items.Add(j)

            Case "S0" : frmDuctMitu.lstS0(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS0_ID(intSonota).Items.Add(j)
            Case "S1" : frmDuctMitu.lstS1(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS1_ID(intSonota).Items.Add(j)
            Case "S2" : frmDuctMitu.lstS2(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS2_ID(intSonota).Items.Add(j)
            Case "S3" : frmDuctMitu.lstS3(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS3_ID(intSonota).Items.Add(j)
            Case "S4" : frmDuctMitu.lstS4(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS4_ID(intSonota).Items.Add(j)
            Case "S5" : frmDuctMitu.lstS5(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS5_ID(intSonota).Items.Add(j)
            Case "S6" : frmDuctMitu.lstS6(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS6_ID(intSonota).Items.Add(j)
            Case "S7" : frmDuctMitu.lstS7(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS7_ID(intSonota).Items.Add(j)
            Case "S8" : frmDuctMitu.lstS8(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS8_ID(intSonota).Items.Add(j)
            Case "S9" : frmDuctMitu.lstS9(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS9_ID(intSonota).Items.Add(j)
            Case "S10" : frmDuctMitu.lstS10(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS10_ID(intSonota).Items.Add(j)
            Case "S11" : frmDuctMitu.lstS11(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS11_ID(intSonota).Items.Add(j)
            Case "S12" : frmDuctMitu.lstS12(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS12_ID(intSonota).Items.Add(j)
            Case "S13" : frmDuctMitu.lstS13(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS13_ID(intSonota).Items.Add(j)
            Case "S14" : frmDuctMitu.lstS14(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS14_ID(intSonota).Items.Add(j)
            Case "S15" : frmDuctMitu.lstS15(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS15_ID(intSonota).Items.Add(j)
            Case "S16" : frmDuctMitu.lstS16(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS16_ID(intSonota).Items.Add(j)
            Case "S17" : frmDuctMitu.lstS17(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS17_ID(intSonota).Items.Add(j)
            Case "S18" : frmDuctMitu.lstS18(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS18_ID(intSonota).Items.Add(j)
            Case "S19" : frmDuctMitu.lstS19(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS19_ID(intSonota).Items.Add(j)
            Case "S20" : frmDuctMitu.lstS20(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS20_ID(intSonota).Items.Add(j)
            Case "S21" : frmDuctMitu.lstS21(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS21_ID(intSonota).Items.Add(j)
            Case "S22" : frmDuctMitu.lstS22(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS22_ID(intSonota).Items.Add(j)
            Case "S23" : frmDuctMitu.lstS23(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS23_ID(intSonota).Items.Add(j)
            Case "S24" : frmDuctMitu.lstS24(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS24_ID(intSonota).Items.Add(j)
            Case "S25" : frmDuctMitu.lstS25(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS25_ID(intSonota).Items.Add(j)
            Case "S26" : frmDuctMitu.lstS26(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS26_ID(intSonota).Items.Add(j)
            Case "S27" : frmDuctMitu.lstS27(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS27_ID(intSonota).Items.Add(j)
            Case "S28" : frmDuctMitu.lstS28(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS28_ID(intSonota).Items.Add(j)
            Case "S29" : frmDuctMitu.lstS29(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS29_ID(intSonota).Items.Add(j)
            Case "S30" : frmDuctMitu.lstS30(intSonota).Items.Add(strNMattyou) : frmDuctMitu.lstS30_ID(intSonota).Items.Add(j)
            Case Else
                SetDuctMitu_09 = False
                Exit Function
        End Select

        l = 0

        ' This finds the first need-length row, from row 1 on, whose column 0 equals the prefix,
        ' and writes the length into that row's size column. The size columns run from 300 mm in
        ' column 2 down to 50 mm in column 9, so 150 mm lands in column 5. The value replaces the
        ' cell rather than adding to it, and a zero length leaves the cell unchanged.
        For k = 1 To (frmDuctMitu.flexNeedLen.Rows.Count - 1)

            sMitusnNm2 = sMitusnNm
            strMitu = Split(sMitusnNm2, "-")

            If Trim(frmDuctMitu.flexNeedLen.Item(k, 0)) = strMitu(0) Then

                Select Case intmm    'サイズ
                    Case 150
                        h = 5
                        intSonota = 0
                    Case 125
                        h = 6
                        intSonota = 1
                    Case 100
                        h = 7
                        intSonota = 2
                    Case 50
                        h = 9
                        intSonota = 3
                    Case 75
                        h = 8
                        intSonota = 4
                    Case 200
                        h = 4
                        intSonota = 5
                    Case 250
                        h = 3
                        intSonota = 6
                    Case 300
                        h = 2
                        intSonota = 7
                End Select

                If strNMattyou <> 0 Then
                    frmDuctMitu.flexNeedLen.Item(k, h) = basCommon.CsngMar2(strNMattyou)
                End If
                Exit For
            End If

        Next

        '---- 30-200-1-1='30-200-1-1
        strHACHI1 = ""
        strHACHI2 = ""
        strMituNm = ""
        intJagTOL = 0

        ' This takes DuctFlg from the first group-1 row in RecNo order in the PES database. The
        ' value is used later as a column name in the tblDuctHin filter. It stays empty when no
        ' row exists.
        basFigure.gcmdMstHinAuto.Connection = basFigure.gcnMstHinAutoPESDatabase
        basFigure.gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate" & _
                            "  WHERE GroupNo=1 ORDER BY RecNo"

        basFigure.gdbRDMstHinAuto = basFigure.gcmdMstHinAuto.ExecuteReader
        If basFigure.gdbRDMstHinAuto.HasRows = False Then
        Else
            Do While basFigure.gdbRDMstHinAuto.Read()
                strHACHI1 = basFigure.gdbRDMstHinAuto("DuctFlg").ToString
                Exit Do
            Loop
        End If
        basFigure.gdbRDMstHinAuto.Close()

        ' For other plan groups, the same lookup runs against the SP database with the group's own
        ' number. strHACHI1 is kept as the fallback flag column.
        If L_W.PlanGroupNo = 1 Then
            strHACHI2 = strHACHI1
        Else
            basFigure.gcmdMstHinAuto.Connection = basFigure.gcnMstHinAutoSPDatabase
            basFigure.gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate" & _
                                "  WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
            basFigure.gdbRDMstHinAuto = basFigure.gcmdMstHinAuto.ExecuteReader
            If basFigure.gdbRDMstHinAuto.HasRows = False Then
            Else
                Do While basFigure.gdbRDMstHinAuto.Read()
                    strHACHI2 = basFigure.gdbRDMstHinAuto("DuctFlg").ToString
                    Exit Do
                Loop
            End If
            basFigure.gdbRDMstHinAuto.Close()
        End If
        ' intJag1 marks the last flexDuctList row written so far. Starting it at 1 makes the first
        ' part land in row 2, and rows 0 and 1 are not written here.
        intJag0 = 0
        intJag2 = 2

        intJag1 = 1
        ' Every row and every size column of the need-length grid is visited. The part list and
        ' counters are therefore rebuilt from all lengths recorded so far, not only from the row
        ' just added.
        For k = 1 To (frmDuctMitu.flexNeedLen.Rows.Count - 1)

            For h = 2 To 9 'ゲージ名
                If basCommon.CSngSafty(frmDuctMitu.flexNeedLen(k, h)) <> 0 Then

                    sMitusnNm = Trim(frmDuctMitu.flexNeedLen(k, 0))           '30-200-3-1

                    ' This reverses the column mapping used above, so column 5 gives 150 mm and
                    ' column 2 gives 300 mm.
                    Select Case h
                        Case 5 : intmm = 150
                        Case 6 : intmm = 125
                        Case 7 : intmm = 100
                        Case 9 : intmm = 50
                        Case 8 : intmm = 75
                        Case 4 : intmm = 200
                        Case 3 : intmm = 250
                        Case 2 : intmm = 300
                    End Select

                    ' The parts for this cell start in the row after the previous cell's last
                    ' part. intJag0 keeps that first row, and intJag2 moves on as the write
                    ' cursor.
                    intJag2 = intJag1 + 1
                    intJag0 = intJag2
                    strMituNm = strHACHI2
                    intJagTOL = 0

                    ' The query runs at most twice. The first try uses the flag column in
                    ' strHACHI2. For plan groups other than 1, an empty result closes the reader
                    ' and jumps to j100, which re-enters the loop once with strHACHI1. Group 1
                    ' stops after one try because both names are equal. A reader with rows stays
                    ' open for the read loop below.
                    Do

                        gcmdMst.Parameters.Clear()
                        gcmdMst.Parameters.AddWithValue("@Syu", sMitusnNm)
                        ' strMituNm is pasted into the SQL text as a column name, while Syu is
                        ' bound to the positional ? parameter. Rows come back ordered by Dlen and
                        ' then ID, shortest part first.
                        gcmdMst.CommandText = "select * from tblDuctHin" & _
                                            " WHERE Syu=?" & _
                                            " AND Code=" & intmm & _
                                            " AND " & strMituNm & "=1 ORDER BY Dlen,ID"
                        gdbRDMst = gcmdMst.ExecuteReader
                        If gdbRDMst.HasRows = False Then
                            If L_W.PlanGroupNo <> 1 Then
                                If intJagTOL = 0 Then
                                    strMituNm = strHACHI1
                                    gdbRDMst.Close()
                                    intJagTOL = 1
                                    GoTo j100
                                Else
                                    Exit Do
                                End If
                            Else
                                Exit Do
                            End If
                        Else
                            Exit Do
                        End If
j100:
                    Loop
                    ' Each part is written into row intJag2, and then the grid grows by one row.
                    ' The grid must already have a row at the first intJag2, and a blank spare row
                    ' always follows the last written part. Columns 3, 6 and 7 are not filled
                    ' here.
                    Do While gdbRDMst.Read()
                        frmDuctMitu.flexDuctList.Item(intJag2, 0) = sMitusnNm
                        frmDuctMitu.flexDuctList.Item(intJag2, 1) = gdbRDMst("Hinban").ToString
                        frmDuctMitu.flexDuctList.Item(intJag2, 2) = gdbRDMst("Hinmei2").ToString
                        frmDuctMitu.flexDuctList.Item(intJag2, 4) = gdbRDMst("Dlen").ToString
                        frmDuctMitu.flexDuctList.Item(intJag2, 5) = gdbRDMst("Code").ToString
                        intJag2 = intJag2 + 1
                        frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count + 1
                    Loop
                    ' When no part was read, intJag1 becomes intJag0 minus 1, the same value it
                    ' had before. j600 then skips pricing and counting for this cell.
                    intJag1 = intJag2 - 1
                    gdbRDMst.Close()
                    gcmdMst.Parameters.Clear()
                    If intJag1 < intJag0 Then
                        GoTo j600
                    End If

                    ' Each new row gets its price from GetTanka by part number, written to column
                    ' 3 with thousands separators. Column 3 is read back below as the figure
                    ' value.
                    For intJag2 = intJag0 To intJag1
                        intTOL = GetTanka(frmDuctMitu.flexDuctList(intJag2, DuctListTextMatrixIndex.mcintList_hinban))
                        frmDuctMitu.flexDuctList(intJag2, 3) = Format(intTOL, "###,##0")
                    Next


                    ' Piece counting runs only for N and S types. Parts of other types are listed
                    ' and priced but get no quantity.
                    If Left(sMitusnNm, 1) = "N" Or Left(sMitusnNm, 1) = "S" Then

                        Select Case intmm
                            Case 150 : intSonota = 0
                            Case 125 : intSonota = 1
                            Case 100 : intSonota = 2
                            Case 50 : intSonota = 3
                            Case 75 : intSonota = 4
                            Case 200 : intSonota = 5
                            Case 250 : intSonota = 6
                            Case 300 : intSonota = 7
                        End Select

                        sMitusnNm2 = sMitusnNm
                        strMitu = Split(sMitusnNm2, "-")

                        ' ctl becomes the list box that holds every length recorded for this type
                        ' and size, including those added on earlier calls.
                        Select Case strMitu(0)
                            Case "N0" : ctl = frmDuctMitu.lstN0(intSonota)
                            Case "N1" : ctl = frmDuctMitu.lstN1(intSonota)
                            Case "N2" : ctl = frmDuctMitu.lstN2(intSonota)
                            Case "N3" : ctl = frmDuctMitu.lstN3(intSonota)
                            Case "N4" : ctl = frmDuctMitu.lstN4(intSonota)
                            Case "N5" : ctl = frmDuctMitu.lstN5(intSonota)
                            Case "N6" : ctl = frmDuctMitu.lstN6(intSonota)
                            Case "N7" : ctl = frmDuctMitu.lstN7(intSonota)
                            Case "N8" : ctl = frmDuctMitu.lstN8(intSonota)
                            Case "N9" : ctl = frmDuctMitu.lstN9(intSonota)
                            Case "N10" : ctl = frmDuctMitu.lstN10(intSonota)
                            Case "N11" : ctl = frmDuctMitu.lstN11(intSonota)
                            Case "N12" : ctl = frmDuctMitu.lstN12(intSonota)
                            Case "N13" : ctl = frmDuctMitu.lstN13(intSonota)
                            Case "N14" : ctl = frmDuctMitu.lstN14(intSonota)
                            Case "N15" : ctl = frmDuctMitu.lstN15(intSonota)
                            Case "N16" : ctl = frmDuctMitu.lstN16(intSonota)
                            Case "N17" : ctl = frmDuctMitu.lstN17(intSonota)
                            Case "N18" : ctl = frmDuctMitu.lstN18(intSonota)
                            Case "N19" : ctl = frmDuctMitu.lstN19(intSonota)
                            Case "N20" : ctl = frmDuctMitu.lstN20(intSonota)
                            Case "N21" : ctl = frmDuctMitu.lstN21(intSonota)
                            Case "N22" : ctl = frmDuctMitu.lstN22(intSonota)
                            Case "N23" : ctl = frmDuctMitu.lstN23(intSonota)
                            Case "N24" : ctl = frmDuctMitu.lstN24(intSonota)
                            Case "N25" : ctl = frmDuctMitu.lstN25(intSonota)
                            Case "N26" : ctl = frmDuctMitu.lstN26(intSonota)
                            Case "N27" : ctl = frmDuctMitu.lstN27(intSonota)
                            Case "N28" : ctl = frmDuctMitu.lstN28(intSonota)
                            Case "N29" : ctl = frmDuctMitu.lstN29(intSonota)
                            Case "N30" : ctl = frmDuctMitu.lstN30(intSonota)
                            Case "N31" : ctl = frmDuctMitu.lstN31(intSonota)
                            Case "N32" : ctl = frmDuctMitu.lstN32(intSonota)
                            Case "N33" : ctl = frmDuctMitu.lstN33(intSonota)
                            Case "N34" : ctl = frmDuctMitu.lstN34(intSonota)
                            Case "N35" : ctl = frmDuctMitu.lstN35(intSonota)
                            Case "N36" : ctl = frmDuctMitu.lstN36(intSonota)
                            Case "N37" : ctl = frmDuctMitu.lstN37(intSonota)
                            Case "N38" : ctl = frmDuctMitu.lstN38(intSonota)
                            Case "N39" : ctl = frmDuctMitu.lstN39(intSonota)
                            Case "N40" : ctl = frmDuctMitu.lstN40(intSonota)
                            Case "N41" : ctl = frmDuctMitu.lstN41(intSonota)
                            Case "N42" : ctl = frmDuctMitu.lstN42(intSonota)
                            Case "N43" : ctl = frmDuctMitu.lstN43(intSonota)
                            Case "N44" : ctl = frmDuctMitu.lstN44(intSonota)
                            Case "N45" : ctl = frmDuctMitu.lstN45(intSonota)
                            Case "N46" : ctl = frmDuctMitu.lstN46(intSonota)
                            Case "N47" : ctl = frmDuctMitu.lstN47(intSonota)
                            Case "N48" : ctl = frmDuctMitu.lstN48(intSonota)
                            Case "N49" : ctl = frmDuctMitu.lstN49(intSonota)
                            Case "N50" : ctl = frmDuctMitu.lstN50(intSonota)

                            Case "S0" : ctl = frmDuctMitu.lstS0(intSonota)
                            Case "S1" : ctl = frmDuctMitu.lstS1(intSonota)
                            Case "S2" : ctl = frmDuctMitu.lstS2(intSonota)
                            Case "S3" : ctl = frmDuctMitu.lstS3(intSonota)
                            Case "S4" : ctl = frmDuctMitu.lstS4(intSonota)
                            Case "S5" : ctl = frmDuctMitu.lstS5(intSonota)
                            Case "S6" : ctl = frmDuctMitu.lstS6(intSonota)
                            Case "S7" : ctl = frmDuctMitu.lstS7(intSonota)
                            Case "S8" : ctl = frmDuctMitu.lstS8(intSonota)
                            Case "S9" : ctl = frmDuctMitu.lstS9(intSonota)
                            Case "S10" : ctl = frmDuctMitu.lstS10(intSonota)
                            Case "S11" : ctl = frmDuctMitu.lstS11(intSonota)
                            Case "S12" : ctl = frmDuctMitu.lstS12(intSonota)
                            Case "S13" : ctl = frmDuctMitu.lstS13(intSonota)
                            Case "S14" : ctl = frmDuctMitu.lstS14(intSonota)
                            Case "S15" : ctl = frmDuctMitu.lstS15(intSonota)
                            Case "S16" : ctl = frmDuctMitu.lstS16(intSonota)
                            Case "S17" : ctl = frmDuctMitu.lstS17(intSonota)
                            Case "S18" : ctl = frmDuctMitu.lstS18(intSonota)
                            Case "S19" : ctl = frmDuctMitu.lstS19(intSonota)
                            Case "S20" : ctl = frmDuctMitu.lstS20(intSonota)
                            Case "S21" : ctl = frmDuctMitu.lstS21(intSonota)
                            Case "S22" : ctl = frmDuctMitu.lstS22(intSonota)
                            Case "S23" : ctl = frmDuctMitu.lstS23(intSonota)
                            Case "S24" : ctl = frmDuctMitu.lstS24(intSonota)
                            Case "S25" : ctl = frmDuctMitu.lstS25(intSonota)
                            Case "S26" : ctl = frmDuctMitu.lstS26(intSonota)
                            Case "S27" : ctl = frmDuctMitu.lstS27(intSonota)
                            Case "S28" : ctl = frmDuctMitu.lstS28(intSonota)
                            Case "S29" : ctl = frmDuctMitu.lstS29(intSonota)
                            Case "S30" : ctl = frmDuctMitu.lstS30(intSonota)
                        End Select
                        ' intFYVB is reset once per list box. Any nonzero price found while
                        ' gathering sets it to 1, and it is not cleared between the list's
                        ' lengths.
                        intFYVB = 0
                        If ctl.items.count > 0 Then

                            ' Each recorded length is split on its own. Its pieces add to the
                            ' quantities already in column 6.
                            For intDefaultMAX = 0 To ctl.items.count - 1
                                curTOL = basCommon.CSngSafty(ctl.items(intDefaultMAX))

                                g = 0
                                ' Rows are copied from intJag1 back down to intJag0. Because the
                                ' query sorted by ascending Dlen, the arrays run longest first:
                                ' rows with Dlen 1, 2 and 4 give arrD_Ductlen 4, 2, 1 and g = 3.
                                For intNo = intJag1 To intJag0 Step -1   'intNo=ダクト.詳細

                                    arrD_Ductlen(g) = frmDuctMitu.flexDuctList(intNo, 4)   '詳細長さ
                                    arrD_ctl_Figure(g) = frmDuctMitu.flexDuctList(intNo, 3)   'フィギュア
                                    arrW_Ductlen(g) = 0                                                        'フィギュア

                                    If arrD_ctl_Figure(g) <> 0 Then intFYVB = 1

                                    g = g + 1

                                Next
                                curHojyoSum = 0
                                workDbl = curTOL
                                ' This is the length rounded up: -Int(-3.2) gives 4.
                                workDbl1 = -Int(-1 * workDbl)

                                i1 = 0
                                ' Each entry is the piece count if only that part were used. A
                                ' length up to Dlen gives 1. Otherwise the count is the quotient
                                ' rounded down, plus one unless the test expression is zero. For
                                ' length 3.5 and Dlen 2, 1.75 minus (4 Mod 2 = 0) is nonzero, so
                                ' the count is Int(1.75) + 1 = 2. For length 1.2 and Dlen 2, the
                                ' count is 1.
                                For i1 = 0 To g - 1

                                    If workDbl <= arrD_Ductlen(i1) Then
                                        arrW_Ductlen(i1) = 1
                                    Else
                                        If ((workDbl / arrD_Ductlen(i1)) - (workDbl1 Mod arrD_Ductlen(i1))) = 0 Then
                                            arrW_Ductlen(i1) = Int(workDbl / arrD_Ductlen(i1))
                                        Else
                                            arrW_Ductlen(i1) = Int(workDbl / arrD_Ductlen(i1)) + 1
                                        End If
                                    End If

                                Next

                                ' When GetPriceCheckFlg returns 1 for this type and size, intFYVB
                                ' is forced to 0 whatever the prices are.
                                If GetPriceCheckFlg(sMitusnNm, intmm) = 1 Then intFYVB = 0


                                ' In this case the figure values become the part lengths in
                                ' millimetres, so Dlen 2 gives 2000. CalcDuctHon then receives
                                ' lengths instead of prices as figures.
                                If intFYVB = 0 Then 'FYVB対応　0=全品対象　フィギュアをmm変換
                                    For i1 = 0 To g - 1
                                        arrD_ctl_Figure(i1) = arrD_Ductlen(i1) * 1000
                                    Next
                                End If

                                workDbl = curTOL
                                intJag2 = 1
                                ' Setting the row count to 1 and then 2 drops earlier results,
                                ' leaving row 0 and an empty row 1. The grid keeps 15 columns, or
                                ' g + 4 when that is larger.
                                frmDuctMitu.flexWork.Rows.Count = 1
                                frmDuctMitu.flexWork.Rows.Count = 2
                                frmDuctMitu.flexWork.Cols.Count = 15
                                If frmDuctMitu.flexWork.Cols.Count < g + 4 Then frmDuctMitu.flexWork.Cols.Count = g + 4

                                ' Row 0 gets each part length in array order. The count loop below
                                ' uses these values to find the matching flexDuctList row.
                                For i1 = 0 To g - 1
                                    frmDuctMitu.flexWork.Item(0, i1) = arrD_Ductlen(i1)    'フィギュア
                                Next

                                ' The piece counts are read back from flexWork row 1 below.
                                ' intJag2 starts at 1 and is used after the call to size the work
                                ' grid.
                                CalcDuctHon(g, curTOL, intJag2, arrD_Ductlen, arrD_ctl_Figure, arrW_Ductlen, 0)


                                ' The work grid is cut to intJag2 + 1 rows. intJag2 is first
                                ' capped at the current last row, so the grid never grows here.
                                If intJag2 > frmDuctMitu.flexWork.Rows.Count - 1 Then
                                    intJag2 = frmDuctMitu.flexWork.Rows.Count - 1
                                    frmDuctMitu.flexWork.Rows.Count = intJag2 + 1
                                Else
                                    frmDuctMitu.flexWork.Rows.Count = intJag2 + 1
                                End If

                                ' Each nonzero count in row 1 is matched by length to the first
                                ' flexDuctList row in this cell's range. The count is added to
                                ' column 6, and column 7 becomes the price in the mcintList_Tanka
                                ' column times the new total. For example, price 1200 with counts
                                ' 2 and then 1 gives column 6 = 3 and column 7 = 3,600. n sums the
                                ' pieces for this one length.
                                intDLen = 0
                                n = 0
                                For intNo = 0 To g - 1

                                    workDbl2 = basCommon.CSngSafty(frmDuctMitu.flexWork.Item(0, intNo))  'フィギュア

                                    intHonsu = basCommon.CLngSafty(frmDuctMitu.flexWork.Item(1, intNo))  'フィギュア
                                    If intHonsu <> 0 Then
                                        For intRow = intJag0 To intJag1
                                            If frmDuctMitu.flexDuctList.Item(intRow, 4) = workDbl2 Then
                                                intDLen = frmDuctMitu.flexDuctList.Item(intRow, 6)
                                                frmDuctMitu.flexDuctList.Item(intRow, 6) = intHonsu + intDLen
                                                intHO = basCommon.CLngSafty(frmDuctMitu.flexDuctList.Item(intRow, DuctListTextMatrixIndex.mcintList_Tanka)) * (intHonsu + intDLen)   '単品金額
                                                frmDuctMitu.flexDuctList.Item(intRow, 7) = Format(intHO, "###,##0")

                                                Exit For
                                            End If
                                        Next
                                        n = n + intHonsu
                                    End If
                                Next
                                ' A length cut into n pieces adds n − 1 to the counter at this
                                ' size index, so 3 pieces add 2 and a single piece adds nothing. S
                                ' names use tblCon_S. Only the exact name "N2" uses tblCon_N2, and
                                ' every other N name, N3 and N4 included, uses tblCon_N. The test
                                ' uses the full trimmed column 0 text.
                                If n > 1 Then
                                    '---  PRINT
                                    If Left(sMitusnNm, 1) = "S" Then
                                        '***⑥ --- 値が1でない時は（定数を引く）
                                        tblCon_S(intSonota) = tblCon_S(intSonota) + n - 1
                                        '***     ---
                                    ElseIf Left(sMitusnNm, 1) = "N" Then
                                        If sMitusnNm = "N2" Then
                                            '***⑥ --- 値が1でない時は（定数を引く）
                                            tblCon_N2(intSonota) = tblCon_N2(intSonota) + n - 1
                                            '***     ---
                                        ElseIf sMitusnNm = "N3" Then
                                            '***⑥ --- 値が1でない時は（定数を引く）
                                            tblCon_N(intSonota) = tblCon_N(intSonota) + n - 1
                                            '***     ---
                                        ElseIf sMitusnNm = "N4" Then
                                            '***⑥ --- 値が1でない時は（定数を引く）
                                            tblCon_N(intSonota) = tblCon_N(intSonota) + n - 1
                                            '***     ---
                                        Else
                                            '***⑥ --- 値が1でない時は（定数を引く）
                                            tblCon_N(intSonota) = tblCon_N(intSonota) + n - 1
                                            '***     ---
                                        End If
                                    End If
                                End If

                            Next
                        End If
                    End If
j600:
                End If
            Next
        Next

        ' This removes the spare row left by the part loop, but only when its part-number column
        ' is blank.
        If Trim(frmDuctMitu.flexDuctList.Item(frmDuctMitu.flexDuctList.Rows.Count - 1, 1)) = "" Then
            frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count - 1
        End If
        ' The last data row index is stored in intLEnd.
        intMAX = frmDuctMitu.flexDuctList.Rows.Count - 1
        intLEnd = intMAX


        Dim blnT As Short
        Dim blnZ As Boolean
        Dim blnHood As Boolean

        intFYVBParam = 0
        intZai = 0
        blnT = 0
        intHood = 0

        '金属ダクトサイト　取得

        gcmd.CommandText = "select * from tblMituSitei"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            blnT = 1
        Else
            Do While gdbRD.Read()
                intFYVBParam = basCommon.CLngSafty(gdbRD("Tugite_FYVB").ToString)
                intZai = basCommon.CLngSafty(gdbRD("Tugite_Zai").ToString)
                intHood = basCommon.CIntSafty(gdbRD("Tugite_HoodSw").ToString)
                Exit Do
            Loop
        End If
        gdbRD.Close()

        ' The fallback reads TugiteFYVB and TugiteAuto, using the PES database for group 1 and the
        ' SP database otherwise. intHood stays 0 here, so the hood box ends unchecked. With no
        ' rows in this table either, both values stay 0.
        If blnT = 1 Then  '2
            If L_W.PlanGroupNo = 1 Then
                basFigure.gcmdMstHinAuto.Connection = basFigure.gcnMstHinAutoPESDatabase
            Else
                basFigure.gcmdMstHinAuto.Connection = basFigure.gcnMstHinAutoSPDatabase
            End If
            basFigure.gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate" & _
                                "  WHERE GroupNo=" & L_W.PlanGroupNo & " ORDER BY RecNo"
            basFigure.gdbRDMstHinAuto = basFigure.gcmdMstHinAuto.ExecuteReader
            If basFigure.gdbRDMstHinAuto.HasRows = False Then
            Else
                Do While basFigure.gdbRDMstHinAuto.Read()
                    intFYVBParam = basFigure.gdbRDMstHinAuto("TugiteFYVB").ToString
                    intZai = basFigure.gdbRDMstHinAuto("TugiteAuto").ToString
                    Exit Do
                Loop
            End If
            basFigure.gdbRDMstHinAuto.Close()
        End If



        '++++++ 2009/04/15-----
        If intFYVBParam = 0 Then
            frmDuctMitu.optFYVB_0.Checked = True  'FYVB
        End If
        If intFYVBParam = 1 Then
            frmDuctMitu.optFYVB_1.Checked = True  'FYVB
        End If
        If intFYVBParam = 2 Then
            frmDuctMitu.optFYVB_2.Checked = True  'FYVB
        End If

        If intZai = 0 Then
            frmDuctMitu.optZai_0.Checked = True  '材料
        End If
        If intZai = 3 Then
            frmDuctMitu.optZai_1.Checked = True  '材料
        End If
        If intZai = 2 Then
            frmDuctMitu.optZai_2.Checked = True  '材料
        End If


        If intHood = 1 Then
            frmDuctMitu.chkHood.Checked = True  'hood
        Else
            frmDuctMitu.chkHood.Checked = False  'hood
        End If


        ' SetTugite_09 is called only after the option buttons and the part list above are set.
        Call SetTugite_09(0)

        ' A blank trailing row is trimmed again after SetTugite_09.
        If Trim(frmDuctMitu.flexDuctList.Item(frmDuctMitu.flexDuctList.Rows.Count - 1, 1)) = "" Then
            frmDuctMitu.flexDuctList.Rows.Count = frmDuctMitu.flexDuctList.Rows.Count - 1
        End If
        ' This runs only when some row from 2 on exists. Quantity in column 6 is copied to column
        ' 10 and amount in column 7 to column 11 for every row from 2. Then cmdCopy_Click is
        ' called with cmdCopy_0 as the sender.
        If frmDuctMitu.flexDuctList.Rows.Count > 2 Then
            For intNo = 2 To frmDuctMitu.flexDuctList.Rows.Count - 1

                frmDuctMitu.flexDuctList.Item(intNo, 11) = frmDuctMitu.flexDuctList.Item(intNo, 7)
                frmDuctMitu.flexDuctList.Item(intNo, 10) = frmDuctMitu.flexDuctList.Item(intNo, 6)

            Next

            frmDuctMitu.cmdCopy_Click(frmDuctMitu.cmdCopy_0, New System.EventArgs())

        End If

        ' True is assigned only here, after every step has run.
        SetDuctMitu_09 = True

        Exit Function
' When ErrMsg returns True, Resume Next continues with the statement after the failing one, so the
' later steps still run and the result can still be True. Otherwise the function exits and the
' caller gets Nothing.
ERRORHANDLER:
        If ErrMsg(Err.Number, "SetDuctMitu_09") Then
            Resume Next
        End If
        Exit Function

    End Function


End Module
