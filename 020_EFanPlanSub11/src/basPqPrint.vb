' Computes the pressure loss of a fan's duct run from its air-flow rate Q and shows the breakdown,
' then prepares the pressure–flow (PQ) display for the chosen product. The calculators read air
' density, outlet diameter and loss coefficients from master tables through the shared command
' gcmdMst and reader gdbRDMst, take lengths, friction and bend inputs from frmHinPQDuct or
' frmHinPQDuctMulti, and return the total loss through the ByRef sngP1. Each query first sets
' gcmdMst.CommandText and then runs it through ExecuteMstReader, whose arguments bind in order to
' the ? placeholders, so each reader must be closed before the next query reuses the command.
' SetPQPointPipe fills frmMain.flexPQPoint with fan PQ rows, DisplayPrePQ_NonDuct sets up the
' notch buttons and records the preselected one in SelectNoti, and DisplayPQPipeNew draws the
' curve and then clicks that notch's button. In the display routines, mintPQDuctMode 3 selects the
' multi-outlet form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Module basPqPrint

    '室内側要素機器設置基準
    Public Const NS As Short = 6     '設置事例のスケール 1/NS 大きいほど寸が過ぎる事例を作図

    '要素機器設置
    Public gstrNoch As String

    Public gsngMaxFuryoH As Single

    ''' <summary>
    ''' Positions inside the outlet, hood and body String arrays of the calculators: 0 flow Q, 1
    ''' diameter D, 2 base flow Qs, 3 dynamic pressure Pv, 4 the ζ coefficient, 5 the computed loss,
    ''' 6 the part number. The calculators index these arrays with literal numbers that match these
    ''' values, so reordering the enum without changing those literals would break the mapping.
    ''' </summary>
    Public Enum BuzaiCode
        bQ0 = 0
        bDsize
        bQs
        bPv
        bMas0
        bPr
        bHinban
    End Enum

    ''' <summary>
    ''' Positions inside the duct String arrays: 0 length L, 1 friction λ, 2 bend ζB, 3 bend count,
    ''' 4 computed loss, 5 duct part number. The calculators use literal indices that match these
    ''' values.
    ''' </summary>
    Public Enum DuctCode
        dDlen = 0
        dMas
        dMas0
        dDpos
        dPr
        dHinban
        dMasSyu
    End Enum

    Public Const mciPQ_CNT As Short = 5
    Public Const mciKEISU_CNT As Short = 6
    ''' <summary>
    ''' Upper bound for the module's work arrays, so each dimension runs from 0 to 10, giving 11
    ''' slots.
    ''' </summary>
    Public Const mciWORK_CNT As Short = 10

    ''' <summary>
    ''' Column positions 0 to 12 of a duct model text matrix. Members after the first are numbered
    ''' implicitly, so inserting a member shifts every later index.
    ''' </summary>
    Public Enum DuctKisyuTextMatrixIndex
        mcintDuctKisyuIdx_Floor = 0         '0：空調機記号
        mcintDuctKisyuIdx_ProductNo         '1：品番
        mcintDuctKisyuIdx_A1                '2：
        mcintDuctKisyuIdx_A2                '3：
        mcintDuctKisyuIdx_RAQ1              '4：
        mcintDuctKisyuIdx_RAP1              '5：
        mcintDuctKisyuIdx_SAQ1              '6：
        mcintDuctKisyuIdx_SAP1              '7：
        mcintDuctKisyuIdx_SA                '8：
        mcintDuctKisyuIdx_effectk           '9：冷凍機効率
        mcintDuctKisyuIdx_GroupNo           '10:
        mcintDuctKisyuIdx_NotiType          '11:強弱タイプ
        mcintDuctKisyuIdx_PlanNo            '12:機器プランNo
    End Enum

    ''' <summary>
    ''' Used in the duct cross-section area π·(D/2)². Because this value is shorter than Math.PI,
    ''' results differ from Math.PI-based ones only around the seventh significant digit.
    ''' </summary>
    Public Const PI As Double = 3.141592

    '－－　添字
    Private mdblSX(mciWORK_CNT) As Double
    Private mdblSY(mciWORK_CNT) As Double
    Private mdblDB(mciWORK_CNT) As Double
    Private mdblTA(mciWORK_CNT) As Double
    Private mdblA1(mciWORK_CNT, mciWORK_CNT) As Double
    Private mdblSA(mciWORK_CNT, mciWORK_CNT) As Double

    '室内側ダクト設置基準
    Public mintPQDuctMode As Short = 0
    ''' <summary>
    ''' Number of outlets on the multi-outlet form. The value 2 turns on the second outlet's inputs,
    ''' ζ lookup, loss and grid column, and the per-outlet flow is sngQ0 / (mintGrilleCnt + 1).
    ''' </summary>
    Public mintGrilleCnt As Short = 0
    Public mintRASizeP As Short = 0


    ''' <summary>
    ''' First data row and first value column of the multi-outlet grid. The left outlet is written
    ''' in column 4 and the right outlet in column 5.
    ''' </summary>
    Public Const DuctPipeMulti_posTop As Short = 3                         '座標変換用Ｙ軸座標（スタート）
    Public Const DuctPipeMulti_posLeft As Short = 4                        '座標変換用Ｘ軸座標（スタート）
    ''' <summary>
    ''' Row counts of the two repeating blocks: an outlet block spans rows 3–8 (6 rows) and a duct
    ''' block spans rows 9–17 (9 rows).
    ''' </summary>
    Public Const DuctPipeMulti_BuLineCnt As Short = 6                      '部材行数
    Public Const DuctPipeMulti_DuLineCnt As Short = 9                      'ダクト行数


    ''' <summary>
    ''' Header rows of the multi-outlet grid. Row 1 receives the maximum marker over the winning
    ''' outlet column, and row 2 receives the room names.
    ''' </summary>
    Public Const DuctPipeMulti_posRoom As Short = 0                        'ルーム名位置
    Public Const DuctPipeMulti_posMax As Short = 1                         '基準・合算・最大フラグ
    Public Const DuctPipeMulti_posRoomName As Short = 2                    'ルーム名位置

    ''' <summary>
    ''' Rows of the outlet block, shared by outlet 1 (column 4) and outlet 2 (column 5). Column 0 of
    ''' the size row receives the part number of the outlet that gives the larger loss.
    ''' </summary>
    Public Const DuctPipeMulti_posBuQ_0 As Short = 3
    Public Const DuctPipeMulti_posBuSize_0 As Short = 4
    Public Const DuctPipeMulti_posBuQs_0 As Short = 5
    Public Const DuctPipeMulti_posBuDs_0 As Short = 6
    Public Const DuctPipeMulti_posBuPs_0 As Short = 7
    Public Const DuctPipeMulti_posBuP1_0 As Short = 8


    ''' <summary>
    ''' Rows of the branch duct block below each outlet. Column 0 of the Qs row holds the branch
    ''' duct part number.
    ''' </summary>
    Public Const DuctPipeMulti_posDuQ_0 As Short = 9
    Public Const DuctPipeMulti_posDuQs_0 As Short = 10
    Public Const DuctPipeMulti_posDuSize_0 As Short = 11
    Public Const DuctPipeMulti_posDuDs_0 As Short = 12
    Public Const DuctPipeMulti_posDuLen_0 As Short = 13
    Public Const DuctPipeMulti_posDuMas_0 As Short = 14
    Public Const DuctPipeMulti_posDuPs_0 As Short = 15
    Public Const DuctPipeMulti_posDuCnt_0 As Short = 16
    Public Const DuctPipeMulti_posDuP1_0 As Short = 17

    ''' <summary>
    ''' Row 18 separates the branch rows from the primary duct block in rows 19–27, whose order
    ''' mirrors rows 9–17.
    ''' </summary>
    Public Const DuctPipeMulti_posHontai As Short = 18
    Public Const DuctPipeMulti_posDuQ_1 As Short = 19
    Public Const DuctPipeMulti_posDuQs_1 As Short = 20
    Public Const DuctPipeMulti_posDuSize_1 As Short = 21
    Public Const DuctPipeMulti_posDuDs_1 As Short = 22
    Public Const DuctPipeMulti_posDuLen_1 As Short = 23
    Public Const DuctPipeMulti_posDuMas_1 As Short = 24
    Public Const DuctPipeMulti_posDuPs_1 As Short = 25
    Public Const DuctPipeMulti_posDuCnt_1 As Short = 26
    Public Const DuctPipeMulti_posDuP1_1 As Short = 27

    ''' <summary>
    ''' Rows 28–33 hold the pipe hood, laid out like an outlet block. Column 0 of the size row holds
    ''' the hood part number.
    ''' </summary>
    Public Const DuctPipeMulti_posBuQ_1 As Short = 28
    Public Const DuctPipeMulti_posBuSize_1 As Short = 29
    Public Const DuctPipeMulti_posBuQs_1 As Short = 30
    Public Const DuctPipeMulti_posBuDs_1 As Short = 31
    Public Const DuctPipeMulti_posBuPs_1 As Short = 32
    Public Const DuctPipeMulti_posBuP1_1 As Short = 33

    ''' <summary>
    ''' Row of the final pressure: the larger branch loss plus the primary duct and hood loss.
    ''' </summary>
    Public Const DuctPipeMulti_posP1 As Short = 34

    ''' <summary>
    ''' Computes the loss of a single-duct run as primary duct loss (ｲ) plus pipe hood loss (ﾛ) and
    ''' returns it in sngP1. intRASA is overwritten from the form state, and the caller's sngQ0 is
    ''' used as the flow. intMode -1 keeps raw values, other modes pass each stored result through
    ''' CsngMar2, and modes of 1 or more also fill frmHinPQDuct.flexDuctCalc and the lblQ1/lblP1
    ''' labels. The same inputs give the same result here, as in CalcDuctPipeMulti.
    ''' </summary>
    Public Sub CalcDuctPipe(ByRef intMode As Short, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef sngP1 As Single)

        '  Common
        '     Q0  発水口一Cに対する風量
        '         基本風量
        '     PQ計算処理時
        '

        Dim endingkey As Short
        Dim sngGril As Single
        Dim sngDuctZeta As Single
        Dim intLineCount As Short
        Dim intCol As Short
        Dim sngDuctQ As Single

        Dim datArray(7) As String       '部材（BuzaiCode）
        Dim datHon_1(6) As String       'ダクト（DuctCode）
        Dim datBarray(8) As String      'パイプフード（BuzaiCode）

        Dim ctlGrid As System.Windows.Forms.Control
        Dim sngP As Single
        Dim strKCode As String
        Dim strDuct As String = ""

        On Error GoTo ErrorHandler

        ' When gintDuctPQ_S2030 is 1, the whole calculation is delegated to CalcDuctPipe_S with
        ' the same ByRef arguments, and nothing below runs.
        If gintDuctPQ_S2030 = 1 Then
            Call CalcDuctPipe_S(intMode, intRASA, sngQ0, sngP1)
            Exit Sub
        End If

        '------------------------------------------------
        ' ダクト長さ・数量
        '------------------------------------------------
        '計算条件

        '空気密度取得
        '１）機種確定処理の計算に使う空気密度（設計確認で入力した値）
        gcmdMst.CommandText = "select * from tbl_AirDensity WHERE Code='AirDensity'"

        ' Reads the global sngAirDensity. If several rows match, the last one read supplies the
        ' value; if none match, the value left by an earlier call stays in use.
        gdbRDMst = gcmdMst.ExecuteReader         'SQL文実行 & オブジェクト設定
        If gdbRDMst.HasRows = False Then
        Else
            Do While gdbRDMst.Read             '該当データが見つかった間繰返し
                sngAirDensity = gdbRDMst.Item("Set_Value")
            Loop
        End If
        gdbRDMst.Close()                       'クローズ


        Dim sngDHosei As Single
        Dim sngGHosei As Single
        Dim sngZHosei As Single
        Dim intDCntHosei As Short

        Dim strHin As String
        Dim strFdHin As String

        ' Part numbers of the body and of the pipe hood, taken from the form labels. They drive
        ' the diameter lookup, the ζ lookup and the grid captions.
        strHin = Trim(frmHinPQDuct.lblHinban.Text)
        strFdHin = Trim(frmHinPQDuct.lblFDHinban.Text)

        ' Duct inputs in txtInput order: 0 friction λ, 1 bend ζB, 2 length L, 3 bend count. Text
        ' that does not convert goes through the Safty helpers.
        sngDHosei = CSngSafty(frmHinPQDuct.txtInput(0).Text)
        sngGHosei = CSngSafty(frmHinPQDuct.txtInput(1).Text)
        sngZHosei = CSngSafty(frmHinPQDuct.txtInput(2).Text)
        intDCntHosei = CIntSafty(frmHinPQDuct.txtInput(3).Text)

        ' Chooses which ζ column is read below. An all-in pipe gives 1, kiki type 13 or a
        ' ceiling-in flag takes the form's mintMode, and anything else gives 0. Because intRASA is
        ' ByRef, the caller sees the chosen value.
        If IsPaipe_All_In(frmHinPQDuct.mintKikiFlg_N) = 1 Then
            intRASA = 1
        Else
            If frmHinPQDuct.mintKikiType = 13 Then
                intRASA = frmHinPQDuct.mintMode
            Else
                If IsTen_In(frmHinPQDuct.mintKikiFlg_N) = 1 Then
                    intRASA = frmHinPQDuct.mintMode
                Else
                    intRASA = 0
                End If
            End If
        End If

        ' Dividing by 1 passes the flow unchanged. A single duct carries the whole flow, unlike
        ' the multi-outlet split.
        sngDuctQ = sngQ0 / 1

        '機器型式を取得
        strKCode = GetMainPN(strHin)

        gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN LIKE ?"

        ' Kokei is taken as millimetres and turned into metres, so 100 becomes 0.1 m. If no row
        ' matches, the diameter stays 0. When several rows match, the last row wins.
        gdbRDMst = ExecuteMstReader(strKCode)         'SQL文実行 & オブジェクト設定
        If gdbRDMst.HasRows = False Then        '該当データ無しの場合
            sngGril = 0
        Else
            Do While gdbRDMst.Read             '該当データが見つかった間繰返し
                sngGril = CSngSafty(gdbRDMst.Item("Kokei").ToString) / 1000
            Loop
        End If
        gdbRDMst.Close()                       'クローズ

        'パイプフードのζを取得
        gcmdMst.CommandText = "select * from tbl_Hood WHERE Hinban_H =?"

        ' intRASA 0 takes the zetaEA column and any other value takes zetaOA. If the hood part
        ' number is missing from tbl_Hood, the coefficient is 0.
        gdbRDMst = ExecuteMstReader(strFdHin)         'SQL文実行 & オブジェクト設定
        If gdbRDMst.HasRows = False Then        '該当データ無しの場合
            sngDuctZeta = 0
        Else
            Do While gdbRDMst.Read             '該当データが見つかった間繰返し
                If intRASA = 0 Then
                    sngDuctZeta = CSngSafty(gdbRDMst.Item("zetaEA"))
                Else
                    sngDuctZeta = CSngSafty(gdbRDMst.Item("zetaOA"))
                End If
            Loop
        End If
        gdbRDMst.Close()                       'クローズ


        ' A hand-entered ζ replaces the table value only when the manual flag is set and the text
        ' converts to a nonzero number. Entering 0 keeps the table value.
        If frmHinPQDuct.mintZetaHand = 1 Then
            If CSngSafty(frmHinPQDuct.txtZeta.Text) <> 0 Then
                sngDuctZeta = CSngSafty(frmHinPQDuct.txtZeta.Text)
            End If
        End If

        ' From here, a statement that raises, such as CSng on text that is not a number, is
        ' skipped and its target keeps its earlier value, so the calculation continues instead of
        ' reaching ErrorHandler.
        On Error Resume Next

        Dim datHon(9) As Single

        '----------------------------------------------------------------------
        ' ｲ）１次ダクト
        '----------------------------------------------------------------------
        datArray(6) = strHin
        ' Numbers are stored as text in these arrays and converted back with CSng at each use. The
        ' same arrays then feed both the arithmetic and the grid display.
        datArray(0) = sngDuctQ
        datArray(1) = sngGril

        ' The base flow Qs comes from SetBaseQ for the diameter. Only intMode -1 keeps it without
        ' CsngMar2.
        If intMode = -1 Then
            datArray(2) = SetBaseQ(CSng(datArray(1)))
        Else
            datArray(2) = CsngMar2(SetBaseQ(CSng(datArray(1))))
        End If

        If intMode = -1 Then
            ' Dynamic pressure Pv = ½·ρ·v², with v = Qs/3600 ÷ π(D/2)². Example: Qs 100 m3/h gives
            ' 0.02778 m3/s; D 0.1 m gives an area of 0.007854 m2 and v ≈ 3.537 m/s; with ρ 1.2
            ' this gives Pv ≈ 7.51 Pa. Both branches compute the same expression.
            datArray(3) = 0.5 * sngAirDensity * (CSng(datArray(2) / 3600 / ((CSng(datArray(1) / 2) ^ 2) * PI)) ^ 2)
        Else
            datArray(3) = 0.5 * sngAirDensity * (CSng(datArray(2) / 3600 / ((CSng(datArray(1) / 2) ^ 2) * PI)) ^ 2)
        End If

        datArray(5) = 0

        strDuct = ""
        ' The duct part number is looked up only when a duct type is chosen on the form. Otherwise
        ' the caption stays empty.
        If frmHinPQDuct.mstrDuctSyu <> "" Then
            strDuct = GetDuctHinban(frmHinPQDuct.mstrDuctSyu, sngGril)
        End If

        datHon_1(5) = strDuct
        datHon_1(0) = sngZHosei
        datHon_1(2) = sngGHosei
        datHon_1(1) = sngDHosei
        datHon_1(3) = intDCntHosei

        ' Copies the text values into the Single scratch array datHon so that the formula below
        ' reads as numbers. In datHon, 6 is λ, 3 is L, 2 is D, 7 is ζB, 8 is the bend count, 5 is
        ' Pv, 1 is Q and 4 is Qs.
        datHon(6) = datHon_1(1)
        datHon(3) = datHon_1(0)
        datHon(2) = datArray(1)
        datHon(7) = datHon_1(2)
        datHon(8) = datHon_1(3)
        datHon(5) = datArray(3)
        datHon(1) = datArray(0)
        datHon(4) = datArray(2)

        If intMode = -1 Then
            ' Duct loss = (λ·L/D + ζB·n)·Pv·(Q/Qs)². Example: λ 0.02, L 5, D 0.1, ζB 0.3, n 2, Pv
            ' 7.51, Q 80, Qs 100 gives (1.0 + 0.6)·7.51·0.64 ≈ 7.69 Pa.
            datHon_1(4) = (datHon(6) * datHon(3) / datHon(2) + datHon(7) * datHon(8)) * datHon(5) * ((datHon(1) / datHon(4)) ^ 2)
        Else
            datHon_1(4) = CsngMar2((datHon(6) * datHon(3) / datHon(2) + datHon(7) * datHon(8)) * datHon(5) * ((datHon(1) / datHon(4)) ^ 2))
        End If

        '----------------------------------------------------------------------
        'ﾛ）　パイプフード
        '----------------------------------------------------------------------
        datBarray(6) = strFdHin
        datBarray(4) = sngDuctZeta
        datBarray(1) = sngGril

        If intMode = -1 Then
            ' Hood loss = ζ·Pv·(Q/Qs)², using the primary duct's Pv and Qs because the hood sits
            ' on the same diameter. With ζ 1.5 and the example above, 1.5·7.51·0.64 ≈ 7.21 Pa.
            datBarray(5) = CSng(datBarray(4)) * CSng(datArray(3)) * ((CSng(datArray(0)) / CSng(datArray(2))) ^ 2)
        Else
            datBarray(5) = CsngMar2(CSng(datBarray(4)) * CSng(datArray(3)) * ((CSng(datArray(0)) / CSng(datArray(2))) ^ 2))
        End If

        ' The returned pressure is the duct loss plus the hood loss, about 14.9 Pa in the running
        ' example.
        sngP = CSng(datHon_1(4)) + CSng(datBarray(5))
        sngP1 = sngP

        If endingkey = 1 Then
            frmHinPQDuct.lblP1.Text = Format(sngP1, "0.00")
        End If
        On Error GoTo 0

        '逆方向算出の時画面表示はない　20060918
        If intMode >= 1 Then

            ' Reached only for intMode 1 or more. Modes 0 and -1 return after the calculation and
            ' leave the grid and labels as they were.
            ctlGrid = frmHinPQDuct.flexDuctCalc

            ' Grid layout: column 0 holds the section mark and part number, column 1 the caption,
            ' and column 2 (intCol) the value. Rows are written in order from the top.
            intLineCount = 0
            intCol = 2

            ' ｲ）１次ダクト
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 0) = "1次ダクト"
            ' The part number goes in column 0 of the row under the section title, next to the
            ' second parameter.
            frmHinPQDuct.flexDuctCalc.Item(intLineCount + 1, 0) = datHon_1(5)
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(1)  風量 Ｑ     　 (m3/h)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datArray(0)), "0.00")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(2)  基準風量 Ｑｓ　(m3/h)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datArray(2)), "0")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(3)  ダクト径 Ｄ　  (m)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datArray(1)), "0.00")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(4)  基準動圧 Ｐｖ　(Pa)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datArray(3)), "0.00")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(5)  ダクト長さ Ｌ　　  (m)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datHon_1(0)), "0.0###")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(6)  摩擦係数 λ"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datHon_1(1)), "0.000")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(7)  曲りのζB"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datHon_1(2)), "0.000")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(8)  曲りの個数"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datHon_1(3)), "0")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "=[(6)×(5)/(3)+(7)×(8)]×(4)×[(1)/(2)]^2"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datHon_1(4)), "0.00")
            ' Moves the grid's current cell to the result row before the section mark is written
            ' into column 0.
            frmHinPQDuct.flexDuctCalc.Row = intLineCount
            frmHinPQDuct.flexDuctCalc.Col = 0
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 0) = "(ｲ)"

            ' ﾛ）　パイプフード
            intLineCount = intLineCount + 1
            ' The hood section starts on the row after the duct formula row. Its D and Qs captions
            ' are in the opposite order to the duct section, and its formula labels refer to that
            ' order.
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 0) = "ﾊﾟｲﾌﾟﾌｰﾄﾞ"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount + 1, 0) = datBarray(6)
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(1)  風量 Ｑ     　 (m3/h)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datArray(0)), "0.00")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(2)  ダクト径 Ｄ　  (m)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datArray(1)), "0.00")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(3)  基準風量 Ｑｓ　(m3/h)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datArray(2)), "0")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(4)  基準動圧 Ｐｖ　(Pa)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datArray(3)), "0.00")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(5)  室外端末  ζ"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datBarray(4)), "0.00")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "=(5)×(4)×[(1)/(3)]^2"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(CSng(datBarray(5)), "0.00")

            frmHinPQDuct.flexDuctCalc.Row = intLineCount
            frmHinPQDuct.flexDuctCalc.Col = 0
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 0) = "(ﾛ)"

            ' Total row: the displayed Pr is recomputed from the two stored section losses, so it
            ' matches the formatted values rather than a separate sum.
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Row = intLineCount
            frmHinPQDuct.flexDuctCalc.Col = 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 0) = "Pr=(ｲ)+(ﾛ)"
            On Error Resume Next
            sngP = CSng(datHon_1(4)) + CSng(datBarray(5))
            On Error GoTo 0
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(sngP, "0.00")
            intLineCount = intLineCount + 1
            ' Trims the grid to the rows just written: 9 duct rows (0–8), 6 hood rows (9–14) and
            ' the total row 15 give 16 rows.
            frmHinPQDuct.flexDuctCalc.Rows.Count = intLineCount
            ' DisplayPQPipeNew reads these two labels back as the duct operating point, so they
            ' must be written before the curve is drawn.
            frmHinPQDuct.lblQ1.Text = Format(sngDuctQ, "0.00")
            frmHinPQDuct.lblP1.Text = Format(sngP, "0.00")

        End If
        On Error GoTo 0
        Exit Sub

ErrorHandler:
        ' When ErrMsg returns true, execution continues at the statement after the one that
        ' failed. Otherwise the procedure ends.
        If ErrMsg(Err.Number, "CalcDuctPipe") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Sub


    ''' <summary>
    ''' Variant of CalcDuctPipe for the gintDuctPQ_S2030 setting. It has no pipe hood term and gets
    ''' the loss from Cal_Fusoku, Cal_Pv and Cal_AtuDu instead of the inline formula, and it returns
    ''' that loss in sngP1. The grid shows six detail rows and a Pr row, and only intMode 1 or more
    ''' writes the grid and labels.
    ''' </summary>
    Public Sub CalcDuctPipe_S(ByRef intMode As Short, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef sngP1 As Single)

        '  Common
        '     Q0  発水口一Cに対する風量
        '         基本風量
        '     PQ計算処理時
        '

        Dim endingkey As Short
        Dim sngGril As Single
        Dim intLineCount As Short
        Dim intCol As Short
        Dim sngDuctQ As Single

        Dim datArray(7) As String       '部材（BuzaiCode）
        Dim datHon_1(6) As String       'ダクト（DuctCode）
        Dim datBarray(8) As String      'パイプフード（BuzaiCode）

        Dim ctlGrid As System.Windows.Forms.Control
        Dim sngP As Single
        Dim strKCode As String
        Dim strDuct As String = ""

        On Error GoTo ErrorHandler
        '------------------------------------------------
        ' ダクト長さ・数量
        '------------------------------------------------
        '計算条件

        '空気密度取得
        '１）機種確定処理の計算に使う空気密度（設計確認で入力した値）
        gcmdMst.CommandText = "select * from tbl_AirDensity WHERE Code='AirDensity'"

        gdbRDMst = gcmdMst.ExecuteReader         'SQL文実行 & オブジェクト設定
        If gdbRDMst.HasRows = False Then
        Else
            Do While gdbRDMst.Read             '該当データが見つかった間繰返し
                sngAirDensity = gdbRDMst.Item("Set_Value")
            Loop
        End If
        gdbRDMst.Close()                       'クローズ


        Dim sngDHosei As Single
        Dim sngGHosei As Single
        Dim sngZHosei As Single
        Dim intDCntHosei As Short

        Dim strHin As String
        Dim strFdHin As String

        Dim sngFusoku As Single
        Dim sngPv As Single

        strHin = Trim(frmHinPQDuct.lblHinban.Text)
        strFdHin = Trim(frmHinPQDuct.lblFDHinban.Text)

        sngDHosei = CSngSafty(frmHinPQDuct.txtInput(0).Text)
        sngGHosei = CSngSafty(frmHinPQDuct.txtInput(1).Text)
        sngZHosei = CSngSafty(frmHinPQDuct.txtInput(2).Text)
        intDCntHosei = CIntSafty(frmHinPQDuct.txtInput(3).Text)

        ' Here the air direction comes straight from the global SelectRASA instead of the form
        ' flags used by CalcDuctPipe.
        intRASA = SelectRASA

        sngDuctQ = sngQ0 / 1

        '機器型式を取得
        strKCode = GetMainPN(strHin)

        gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN LIKE ?"

        gdbRDMst = ExecuteMstReader(strKCode)         'SQL文実行 & オブジェクト設定
        If gdbRDMst.HasRows = False Then        '該当データ無しの場合
            sngGril = 0
        Else
            Do While gdbRDMst.Read             '該当データが見つかった間繰返し
                sngGril = CSngSafty(gdbRDMst.Item("Kokei").ToString) / 1000
            Loop
        End If

        gdbRDMst.Close()                       'クローズ

        On Error Resume Next

        Dim datHon(9) As Single

        strDuct = ""

        If frmHinPQDuct.mstrDuctSyu <> "" Then
            strDuct = GetDuctHinban(frmHinPQDuct.mstrDuctSyu, sngGril)
        End If

        datHon_1(5) = strDuct
        datHon_1(0) = sngZHosei
        datHon_1(2) = sngGHosei
        datHon_1(1) = sngDHosei
        datHon_1(3) = intDCntHosei

        '----------------------------
        '機器発生側のxo
        '------------------------------
        sngFusoku = 0
        sngPv = 0
        ' Chained helpers: the first takes the flow and diameter, its result feeds the second, and
        ' that result becomes the Pv argument of the third, together with λ, L, D, bend count and
        ' ζB.
        sngFusoku = Cal_Fusoku(sngQ0, sngGril)
        sngPv = Cal_Pv(sngFusoku)
        sngP = Cal_AtuDu(sngDHosei, sngZHosei, sngGril, intDCntHosei, sngGHosei, sngPv)
        sngP1 = sngP

        ' Stored for display; only intMode -1 keeps the raw value. sngP1 already holds the value
        ' before CsngMar2.
        If intMode = -1 Then
            datHon_1(4) = sngP
        Else
            datHon_1(4) = CsngMar2(sngP)
        End If

        If endingkey = 1 Then
            frmHinPQDuct.lblP1.Text = Format(sngP1, "0.00")
        End If
        On Error GoTo 0

        '逆方向算出の時画面表示はない　20060918
        If intMode >= 1 Then

            ctlGrid = frmHinPQDuct.flexDuctCalc

            ' Uses the same three-column layout as CalcDuctPipe, with the flow, diameter and Pv
            ' written straight from the locals rather than from text arrays.
            intLineCount = 0
            intCol = 2

            ' ｲ）１次ダクト
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 0) = "1次ダクト"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount + 1, 0) = datHon_1(5)
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(1)  風量 Ｑ     　 (m3/h)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(sngQ0, "0.00")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(2)  ダクト径 Ｄ　  (m)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(sngGril, "0.00")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(3)  動圧 Ｐｖ　(Pa)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(sngPv, "0.00")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(4)  ダクト長さ Ｌ　　  (m)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(sngZHosei, "0.0###")
            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "(5)  摩擦係数 λ"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(sngDHosei, "0.000")
            intLineCount = intLineCount + 1
            ' The displayed formula is λ·L/D × Pv. The bend inputs passed to Cal_AtuDu are not
            ' shown in this grid.
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 1) = "=[(5)×(4)/(2)]×(3)"
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(sngP, "0.00")

            frmHinPQDuct.flexDuctCalc.Row = intLineCount
            frmHinPQDuct.flexDuctCalc.Col = 0
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 0) = "(ｲ)"

            intLineCount = intLineCount + 1
            frmHinPQDuct.flexDuctCalc.Row = intLineCount
            frmHinPQDuct.flexDuctCalc.Col = 1
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, 0) = "Pr=(ｲ)"

            On Error Resume Next
            ' The Pr row adds datBarray(5), which nothing in this procedure assigns, to the stored
            ' duct loss.
            sngP = CSng(datHon_1(4)) + CSng(datBarray(5))
            On Error GoTo 0
            frmHinPQDuct.flexDuctCalc.Item(intLineCount, intCol) = Format(sngP, "0.00")

            intLineCount = intLineCount + 1

            ' These labels are read later by DisplayPQPipeNew as the operating point.
            frmHinPQDuct.lblQ1.Text = Format(sngDuctQ, "0.00")
            frmHinPQDuct.lblP1.Text = Format(sngP, "0.00")

        End If
        On Error GoTo 0
        Exit Sub

ErrorHandler:
        If ErrMsg(Err.Number, "CalcDuctPipe_S") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Computes the loss of a run where a primary duct with a pipe hood feeds one or two outlets,
    ''' each on its own branch duct. The total is the larger branch loss plus the primary loss, and
    ''' it is returned in sngP1. Inputs come from frmHinPQDuctMulti. mintGrilleCnt 2 enables the
    ''' second branch, and intMode 1 or more writes the fixed-position grid described by the
    ''' DuctPipeMulti_pos constants.
    ''' </summary>
    Public Sub CalcDuctPipeMulti(ByRef intMode As Short, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef sngP1 As Single)

        '  Common
        '     Q0  発水口一Cに対する風量
        '         基本風量
        '     PQ計算処理時
        '

        Dim endingkey As Short
        Dim sngGril As Single
        Dim sngZetaHon As Single
        Dim sngZetaA1 As Single
        Dim sngZetaA2 As Single
        Dim intLineCount As Short
        Dim intCol As Short
        Dim sngDuctQ As Single

        Dim datBarray_0(8) As String    '吹出口１（BuzaiCode）
        Dim datDuct_0(6) As String      'ダクト１（DuctCode）
        Dim datBarray_1(8) As String    '吹出口２（BuzaiCode）
        Dim datDuct_1(6) As String      'ダクト２（DuctCode）
        Dim datArray(7) As String       '本体部材（BuzaiCode）
        Dim datHon_1(6) As String       '１次ダクト（DuctCode）
        Dim datHood(8) As String        'パイプフード（BuzaiCode）

        On Error GoTo ErrorHandler
        '------------------------------------------------
        ' ダクト長さ・数量
        '------------------------------------------------
        '計算条件

        '空気密度取得
        '１）機種確定処理の計算に使う空気密度（設計確認で入力した値）
        gcmdMst.CommandText = "select * from tbl_AirDensity WHERE Code='AirDensity'"

        gdbRDMst = gcmdMst.ExecuteReader         'SQL文実行 & オブジェクト設定
        If gdbRDMst.HasRows = False Then
        Else
            Do While gdbRDMst.Read             '該当データが見つかった間繰返し
                sngAirDensity = gdbRDMst.Item("Set_Value")
            Loop
        End If
        gdbRDMst.Close()                       'クローズ


        Dim ctlGrid As System.Windows.Forms.Control
        Dim sngPHon As Single
        Dim strKCode As String

        ' Three-slot input arrays: index 0 is the left branch, 1 the right branch and 2 the
        ' primary duct. Each holds λ, ζB, L and the bend count in the same roles as in
        ' CalcDuctPipe.
        Dim sngDHosei() As Single = New Single(2) {}
        Dim sngGHosei() As Single = New Single(2) {}
        Dim sngZHosei() As Single = New Single(2) {}
        Dim intDCntHosei() As Short = New Short(2) {}

        Dim strHin As String
        Dim strFdHin As String
        Dim strHin_0 As String = ""
        Dim strHin_1 As String = ""
        Dim strDuct As String = ""

        strHin = Trim(frmHinPQDuctMulti.lblHinban.Text)
        strFdHin = Trim(frmHinPQDuctMulti.lblFDHinban.Text)
        strHin_0 = Trim(frmHinPQDuctMulti.cboGril_0.Text)

        Dim sngP_0 As Single
        Dim sngP_1 As Single

        'インプットデータ編集
        '左側
        sngDHosei(0) = CSngSafty(frmHinPQDuctMulti.txtInput(0).Text)
        sngGHosei(0) = CSngSafty(frmHinPQDuctMulti.txtInput(1).Text)
        sngZHosei(0) = CSngSafty(frmHinPQDuctMulti.txtInput(2).Text)
        intDCntHosei(0) = CIntSafty(frmHinPQDuctMulti.txtInput(3).Text)

        '右側
        If mintGrilleCnt = 2 Then
            ' The right branch reads txtInput 4–7 only when a second outlet exists. Otherwise its
            ' slots stay 0.
            strHin_1 = Trim(frmHinPQDuctMulti.cboGril_1.Text)
            sngDHosei(1) = CSngSafty(frmHinPQDuctMulti.txtInput(4).Text)
            sngGHosei(1) = CSngSafty(frmHinPQDuctMulti.txtInput(5).Text)
            sngZHosei(1) = CSngSafty(frmHinPQDuctMulti.txtInput(6).Text)
            intDCntHosei(1) = CIntSafty(frmHinPQDuctMulti.txtInput(7).Text)
        End If

        '１次ダクト
        sngDHosei(2) = CSngSafty(frmHinPQDuctMulti.txtInput(8).Text)
        sngGHosei(2) = CSngSafty(frmHinPQDuctMulti.txtInput(9).Text)
        sngZHosei(2) = CSngSafty(frmHinPQDuctMulti.txtInput(10).Text)
        intDCntHosei(2) = CIntSafty(frmHinPQDuctMulti.txtInput(11).Text)

        If IsPaipe_All_In(frmHinPQDuctMulti.mintKikiFlg_N) = 1 Then
            intRASA = 1
        Else
            If frmHinPQDuctMulti.mintKikiType = 13 Then
                intRASA = frmHinPQDuctMulti.mintMode
            Else
                If IsTen_In(frmHinPQDuctMulti.mintKikiFlg_N) = 1 Then
                    intRASA = frmHinPQDuctMulti.mintMode
                Else
                    intRASA = 0
                End If
            End If
        End If


        ' Per-outlet flow. Example: Q0 150 with mintGrilleCnt 2 gives 50 per outlet, and with
        ' mintGrilleCnt 1 gives 75.
        sngDuctQ = sngQ0 / (mintGrilleCnt + 1)

        '機器型式を取得
        strKCode = GetMainPN(strHin)

        gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN LIKE ?"

        gdbRDMst = ExecuteMstReader(strKCode)         'SQL文実行 & オブジェクト設定
        If gdbRDMst.HasRows = False Then        '該当データ無しの場合
            sngGril = 0
        Else
            Do While gdbRDMst.Read             '該当データが見つかった間繰返し
                ' Every outlet and duct in this run uses this one diameter, converted from
                ' millimetres to metres. If no row matches, it stays 0.
                sngGril = CSngSafty(gdbRDMst.Item("Kokei")) / 1000
            Loop
        End If
        gdbRDMst.Close()                       'クローズ

        'パイプフードのζを取得
        gcmdMst.CommandText = "select * from tbl_Hood WHERE Hinban_H =?"

        ' The hood ζ follows the same intRASA rule as CalcDuctPipe, zetaEA for 0 and zetaOA
        ' otherwise.
        gdbRDMst = ExecuteMstReader(strFdHin)         'SQL文実行 & オブジェクト設定
        If gdbRDMst.HasRows = False Then        '該当データ無しの場合
            sngZetaHon = 0
        Else
            Do While gdbRDMst.Read             '該当データが見つかった間繰返し
                If intRASA = 0 Then
                    sngZetaHon = CSngSafty(gdbRDMst.Item("zetaEA"))
                Else
                    sngZetaHon = CSngSafty(gdbRDMst.Item("zetaOA"))
                End If
            Loop
        End If

        gdbRDMst.Close()                       'クローズ

        ' Each of the three ζ values has its own manual flag and text box. A zero or non-numeric
        ' entry keeps the table value.
        If frmHinPQDuctMulti.mintZetaHandB1 = 1 Then
            If CSngSafty(frmHinPQDuctMulti.txtZeta.Text) <> 0 Then
                sngZetaHon = CSngSafty(frmHinPQDuctMulti.txtZeta.Text)
            End If
        End If

        '吹出口１のζを取得
        gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=? Order by duct,Hinban_GR,zetaRA,zetaSA,filter_Flg,Elbow_Flg"
        ' Outlet ζ: zetaRA for intRASA 0 and zetaSA otherwise. If there is no matching row,
        ' sngZetaA1 keeps its initial 0; if there are several, the last row read wins under the
        ' given ordering.
        gdbRDMst = ExecuteMstReader(strHin_0)         'SQL文実行 & オブジェクト設定
        Do While gdbRDMst.Read             '該当データが見つかった間繰返し
            If intRASA = 0 Then
                sngZetaA1 = gdbRDMst.Item("zetaRA")
            Else
                sngZetaA1 = gdbRDMst.Item("zetaSA")
            End If
        Loop
        gdbRDMst.Close()                       'クローズ

        If frmHinPQDuctMulti.mintZetaHandA1 = 1 Then
            If CSngSafty(frmHinPQDuctMulti.txtZetaA1.Text) <> 0 Then
                sngZetaA1 = CSngSafty(frmHinPQDuctMulti.txtZetaA1.Text)
            End If
        End If

        '吹出口２のζを取得
        If mintGrilleCnt = 2 Then
            ' Looked up only for a second outlet. Otherwise sngZetaA2 stays 0 unless a manual
            ' value is entered below.
            gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=? Order by duct,Hinban_GR,zetaRA,zetaSA,filter_Flg,Elbow_Flg"
            gdbRDMst = ExecuteMstReader(strHin_1)         'SQL文実行 & オブジェクト設定
            Do While gdbRDMst.Read             '該当データが見つかった間繰返し
                If intRASA = 0 Then
                    sngZetaA2 = gdbRDMst.Item("zetaRA")
                Else
                    sngZetaA2 = gdbRDMst.Item("zetaSA")
                End If
            Loop
            gdbRDMst.Close()                       'クローズ
        End If

        If frmHinPQDuctMulti.mintZetaHandA2 = 1 Then
            If CSngSafty(frmHinPQDuctMulti.txtZetaA2.Text) <> 0 Then
                sngZetaA2 = CSngSafty(frmHinPQDuctMulti.txtZetaA2.Text)
            End If
        End If

        On Error Resume Next

        Dim datHon(9) As Single

        '----------------------------------------------------------------------
        ' １次ダクト
        '----------------------------------------------------------------------
        datArray(6) = strHin
        ' The primary duct carries the full flow Q0, not the per-outlet share.
        datArray(0) = sngQ0
        datArray(1) = sngGril

        If intMode = -1 Then
            datArray(2) = SetBaseQ(CSng(datArray(1)))
        Else
            datArray(2) = CsngMar2(SetBaseQ(CSng(datArray(1))))
        End If

        If intMode = -1 Then
            datArray(3) = 0.5 * sngAirDensity * (CSng(datArray(2) / 3600 / ((CSng(datArray(1) / 2) ^ 2) * PI)) ^ 2)
        Else
            ' Unlike CalcDuctPipe, the non -1 branch here also passes Pv through CsngMar2.
            datArray(3) = CsngMar2(0.5 * sngAirDensity * (CSng(datArray(2) / 3600 / ((CSng(datArray(1) / 2) ^ 2) * PI)) ^ 2))
        End If

        datArray(5) = 0

        strDuct = ""
        If frmHinPQDuctMulti.mstrDuctSyu_2 <> "" Then
            strDuct = GetDuctHinban(frmHinPQDuctMulti.mstrDuctSyu_2, sngGril)
        End If

        datHon_1(5) = strDuct
        datHon_1(0) = sngZHosei(2)
        datHon_1(2) = sngGHosei(2)
        datHon_1(1) = sngDHosei(2)
        datHon_1(3) = intDCntHosei(2)

        datHon(6) = datHon_1(1)
        datHon(3) = datHon_1(0)
        datHon(2) = datArray(1)
        datHon(7) = datHon_1(2)
        datHon(8) = datHon_1(3)
        datHon(5) = datArray(3)
        datHon(1) = datArray(0)
        datHon(4) = datArray(2)

        ' Same duct formula as CalcDuctPipe, (λ·L/D + ζB·n)·Pv·(Q/Qs)², fed from the primary-duct
        ' slot 2 inputs.
        If intMode = -1 Then
            datHon_1(4) = (datHon(6) * datHon(3) / datHon(2) + datHon(7) * datHon(8)) * datHon(5) * ((datHon(1) / datHon(4)) ^ 2)
        Else
            datHon_1(4) = CsngMar2((datHon(6) * datHon(3) / datHon(2) + datHon(7) * datHon(8)) * datHon(5) * ((datHon(1) / datHon(4)) ^ 2))
        End If

        '----------------------------------------------------------------------
        ' パイプフード
        '----------------------------------------------------------------------
        datHood(6) = strFdHin
        datHood(4) = sngZetaHon
        datHood(1) = sngGril

        If intMode = -1 Then
            ' Hood loss uses the primary duct's Pv and Qs with the full flow Q0.
            datHood(5) = CSng(datHood(4)) * CSng(datArray(3)) * ((CSng(datArray(0)) / CSng(datArray(2))) ^ 2)
        Else
            datHood(5) = CsngMar2(CSng(datHood(4)) * CSng(datArray(3)) * ((CSng(datArray(0)) / CSng(datArray(2))) ^ 2))
        End If

        '----------------------------------------------------------------------
        ' 吹出口１
        '----------------------------------------------------------------------
        datBarray_0(6) = strHin_0
        ' Outlet 1 gets the per-outlet flow but the same diameter, so its Qs and Pv equal the
        ' primary duct's and only Q/Qs differs.
        datBarray_0(0) = sngDuctQ
        datBarray_0(1) = sngGril

        If intMode = -1 Then
            datBarray_0(2) = SetBaseQ(CSng(datBarray_0(1)))
            datBarray_0(3) = 0.5 * sngAirDensity * (CSng(datBarray_0(2) / 3600 / ((CSng(datBarray_0(1) / 2) ^ 2) * PI)) ^ 2)
        Else
            datBarray_0(2) = CsngMar2(SetBaseQ(CSng(datBarray_0(1))))
            datBarray_0(3) = CsngMar2(0.5 * sngAirDensity * (CSng(datBarray_0(2) / 3600 / ((CSng(datBarray_0(1) / 2) ^ 2) * PI)) ^ 2))
        End If

        datBarray_0(4) = sngZetaA1
        datBarray_0(1) = sngGril

        If intMode = -1 Then
            ' Outlet loss = ζ·Pv·(Q/Qs)². Example: ζ 2.0, Pv 7.51, Q 50, Qs 100 gives
            ' 2.0·7.51·0.25 ≈ 3.76 Pa.
            datBarray_0(5) = CSng(datBarray_0(4)) * CSng(datBarray_0(3)) * ((CSng(datBarray_0(0)) / CSng(datBarray_0(2))) ^ 2)
        Else
            datBarray_0(5) = CsngMar2(CSng(datBarray_0(4)) * CSng(datBarray_0(3)) * ((CSng(datBarray_0(0)) / CSng(datBarray_0(2))) ^ 2))
        End If

        'ダクト１
        strDuct = ""
        If frmHinPQDuctMulti.mstrDuctSyu_0 <> "" Then
            strDuct = GetDuctHinban(frmHinPQDuctMulti.mstrDuctSyu_0, sngGril)
        End If

        datDuct_0(5) = strDuct
        datDuct_0(0) = sngZHosei(0)
        datDuct_0(2) = sngGHosei(0)
        datDuct_0(1) = sngDHosei(0)
        datDuct_0(3) = intDCntHosei(0)

        ' datHon is reused as scratch for each section. The eight assignments must come before
        ' each formula, or the previous section's values would be used.
        datHon(6) = datDuct_0(1)
        datHon(3) = datDuct_0(0)
        datHon(2) = datBarray_0(1)
        datHon(7) = datDuct_0(2)
        datHon(8) = datDuct_0(3)
        datHon(5) = datBarray_0(3)
        datHon(1) = datBarray_0(0)
        datHon(4) = datBarray_0(2)

        If intMode = -1 Then
            datDuct_0(4) = (datHon(6) * datHon(3) / datHon(2) + datHon(7) * datHon(8)) * datHon(5) * ((datHon(1) / datHon(4)) ^ 2)
        Else
            datDuct_0(4) = CsngMar2((datHon(6) * datHon(3) / datHon(2) + datHon(7) * datHon(8)) * datHon(5) * ((datHon(1) / datHon(4)) ^ 2))
        End If

        '----------------------------------------------------------------------
        ' 吹出口２
        '----------------------------------------------------------------------
        If mintGrilleCnt = 2 Then
            ' Outlet 2 mirrors outlet 1 with the same per-outlet flow and diameter, its own ζ and
            ' the right-branch duct inputs.
            datBarray_1(6) = strHin_1
            datBarray_1(0) = sngDuctQ
            datBarray_1(1) = sngGril

            If intMode = -1 Then
                datBarray_1(2) = SetBaseQ(CSng(datBarray_0(1)))
                datBarray_1(3) = 0.5 * sngAirDensity * (CSng(datBarray_1(2) / 3600 / ((CSng(datBarray_1(1) / 2) ^ 2) * PI)) ^ 2)
            Else
                datBarray_1(2) = CsngMar2(SetBaseQ(CSng(datBarray_0(1))))
                datBarray_1(3) = CsngMar2(0.5 * sngAirDensity * (CSng(datBarray_1(2) / 3600 / ((CSng(datBarray_1(1) / 2) ^ 2) * PI)) ^ 2))
            End If

            datBarray_1(4) = sngZetaA2
            datBarray_1(1) = sngGril

            If intMode = -1 Then
                datBarray_1(5) = CSng(datBarray_1(4)) * CSng(datBarray_1(3)) * ((CSng(datBarray_1(0)) / CSng(datBarray_1(2))) ^ 2)
            Else
                datBarray_1(5) = CsngMar2(CSng(datBarray_1(4)) * CSng(datBarray_1(3)) * ((CSng(datBarray_1(0)) / CSng(datBarray_1(2))) ^ 2))
            End If

            'ダクト２
            datDuct_1(5) = ""
            datDuct_1(0) = sngZHosei(1)
            datDuct_1(2) = sngGHosei(1)
            datDuct_1(1) = sngDHosei(1)
            datDuct_1(3) = intDCntHosei(1)

            datHon(6) = datDuct_1(1)
            datHon(3) = datDuct_1(0)
            datHon(2) = datBarray_1(1)
            datHon(7) = datDuct_1(2)
            datHon(8) = datDuct_1(3)
            datHon(5) = datBarray_1(3)
            datHon(1) = datBarray_1(0)
            datHon(4) = datBarray_1(2)

            If intMode = -1 Then
                datDuct_1(4) = (datHon(6) * datHon(3) / datHon(2) + datHon(7) * datHon(8)) * datHon(5) * ((datHon(1) / datHon(4)) ^ 2)
            Else
                datDuct_1(4) = CsngMar2((datHon(6) * datHon(3) / datHon(2) + datHon(7) * datHon(8)) * datHon(5) * ((datHon(1) / datHon(4)) ^ 2))
            End If
        End If

        sngP_0 = 0
        sngP_1 = 0
        ' Branch loss is the outlet loss plus its duct loss. With one outlet, sngP_1 stays 0.
        sngP_0 = CSng(datDuct_0(4)) + CSng(datBarray_0(5))
        If mintGrilleCnt = 2 Then
            sngP_1 = CSng(datDuct_1(4)) + CSng(datBarray_1(5))
        End If
        sngPHon = CSng(datHon_1(4)) + CSng(datHood(5))

        sngP1 = sngP_0 + sngP_1 + sngPHon
        '最大値を取得
        If sngP_0 >= sngP_1 Then
            sngP1 = sngP_0 + sngPHon
        Else
            sngP1 = sngP_1 + sngPHon
        End If

        If endingkey = 1 Then
            frmHinPQDuctMulti.lblP1.Text = Format(sngP1, "0.00")
        End If
        On Error GoTo 0

        '逆方向算出の時画面表示はない
        If intMode >= 1 Then

            ctlGrid = frmHinPQDuct.flexDuctCalc

            intLineCount = 0
            ' Outlet 1 and its duct are written in column 4 (DuctPipeMulti_posLeft). The rows come
            ' from the constants at the top of the module.
            intCol = DuctPipeMulti_posLeft

            '吹出口１
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuQ_0, intCol + 2) = Format(CSng(datBarray_0(0)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuQ_0, intCol) = Format(CSng(datBarray_0(0)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuSize_0, intCol) = Format(CSng(datBarray_0(1)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuQs_0, intCol) = Format(CSng(datBarray_0(2)), "0")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuDs_0, intCol) = Format(CSng(datBarray_0(3)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuPs_0, intCol) = Format(CSng(datBarray_0(4)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuP1_0, intCol) = Format(CSng(datBarray_0(5)), "0.00")
            'ダクト１
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuQs_0, 0) = datDuct_0(5)
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuQ_0, intCol) = Format(CSng(datBarray_0(0)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuQs_0, intCol) = Format(CSng(datBarray_0(2)), "0")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuSize_0, intCol) = Format(CSng(datBarray_0(1)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuDs_0, intCol) = Format(CSng(datBarray_0(3)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuLen_0, intCol) = Format(CSng(datDuct_0(0)), "0.0###")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuMas_0, intCol) = Format(CSng(datDuct_0(1)), "0.000")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuPs_0, intCol) = Format(CSng(datDuct_0(2)), "0.000")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuCnt_0, intCol) = Format(CSng(datDuct_0(3)), "0")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuP1_0, intCol) = Format(CSng(datDuct_0(4)), "0.00")

            If mintGrilleCnt = 2 Then
                ' Outlet 2 and its duct go in column 5, beside outlet 1.
                intCol = DuctPipeMulti_posLeft + 1
                '吹出口２
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuQ_0, intCol) = Format(CSng(datBarray_1(0)), "0.00")
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuSize_0, intCol) = Format(CSng(datBarray_1(1)), "0.00")
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuQs_0, intCol) = Format(CSng(datBarray_1(2)), "0")
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuDs_0, intCol) = Format(CSng(datBarray_1(3)), "0.00")
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuPs_0, intCol) = Format(CSng(datBarray_1(4)), "0.00")
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuP1_0, intCol) = Format(CSng(datBarray_1(5)), "0.00")
                'ダクト２
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuQs_0, 0) = datDuct_0(5)
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuQ_0, intCol) = Format(CSng(datBarray_1(0)), "0.00")
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuQs_0, intCol) = Format(CSng(datBarray_1(2)), "0")
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuSize_0, intCol) = Format(CSng(datBarray_1(1)), "0.00")
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuDs_0, intCol) = Format(CSng(datBarray_1(3)), "0.00")
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuLen_0, intCol) = Format(CSng(datDuct_1(0)), "0.0###")
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuMas_0, intCol) = Format(CSng(datDuct_1(1)), "0.000")
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuPs_0, intCol) = Format(CSng(datDuct_1(2)), "0.000")
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuCnt_0, intCol) = Format(CSng(datDuct_1(3)), "0")
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuP1_0, intCol) = Format(CSng(datDuct_1(4)), "0.00")
            End If

            ' The primary duct and hood share column 4, below the branch blocks.
            intCol = DuctPipeMulti_posLeft
            '１次ダクト
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuQs_1, 0) = datHon_1(5)
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuQ_1, intCol) = Format(CSng(datArray(0)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuQs_1, intCol) = Format(CSng(datArray(2)), "0")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuSize_1, intCol) = Format(CSng(datArray(1)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuDs_1, intCol) = Format(CSng(datArray(3)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuLen_1, intCol) = Format(CSng(datHon_1(0)), "0.0###")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuMas_1, intCol) = Format(CSng(datHon_1(1)), "0.000")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuPs_1, intCol) = Format(CSng(datHon_1(2)), "0.000")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuCnt_1, intCol) = Format(CSng(datHon_1(3)), "0")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posDuP1_1, intCol) = Format(CSng(datHon_1(4)), "0.00")
            'パイプフード
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuSize_1, 0) = datHood(6)
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuQ_1, intCol) = Format(CSng(datArray(0)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuSize_1, intCol) = Format(CSng(datArray(1)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuQs_1, intCol) = Format(CSng(datArray(2)), "0")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuDs_1, intCol) = Format(CSng(datArray(3)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuPs_1, intCol) = Format(CSng(datHood(4)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuP1_1, intCol) = Format(CSng(datHood(5)), "0.00")

            On Error Resume Next
            sngP_0 = CSng(datDuct_0(4)) + CSng(datBarray_0(5))
            If mintGrilleCnt = 2 Then
                sngP_1 = CSng(datDuct_1(4)) + CSng(datBarray_1(5))
            End If
            sngPHon = CSng(datHon_1(4)) + CSng(datHood(5))
            On Error GoTo 0

            ' Recomputes the branch sums, adds the primary loss to the larger one, and marks that
            ' column in row 1. Column 0 of the outlet size row then shows the winning outlet's
            ' part number. A tie marks the left side.
            If sngP_0 >= sngP_1 Then
                sngPHon = sngP_0 + sngPHon
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posMax, DuctPipeMulti_posLeft) = "▼最大"
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posMax, DuctPipeMulti_posLeft + 1) = ""
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuSize_0, 0) = datBarray_0(6)
            Else
                sngPHon = sngP_1 + sngPHon
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posMax, DuctPipeMulti_posLeft) = ""
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posMax, DuctPipeMulti_posLeft + 1) = "▼最大"
                frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posBuSize_0, 0) = datBarray_1(6)
            End If

            ' The final pressure also replaces sngP1, so the caller and lblP1 see the same value.
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posP1, intCol) = Format(sngPHon, "0.00")
            sngP1 = sngPHon
            ' lblQ1 shows the total flow Q0, not the per-outlet share. DisplayPQPipeNew reads it
            ' as the operating flow.
            frmHinPQDuctMulti.lblQ1.Text = Format(sngQ0, "0.00")
            frmHinPQDuctMulti.lblP1.Text = Format(sngPHon, "0.00")
            ' Room names from the two text boxes head the left and right columns.
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posRoomName, DuctPipeMulti_posLeft) = frmHinPQDuctMulti.txtRoom_0.Text
            frmHinPQDuctMulti.flexDuctCalc.Item(DuctPipeMulti_posRoomName, DuctPipeMulti_posLeft + 1) = frmHinPQDuctMulti.txtRoom_1.Text

        End If
        On Error GoTo 0
        Exit Sub

ErrorHandler:
        If ErrMsg(Err.Number, "CalcDuctPipeMulti") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Sub

    ''' <summary>
    ''' Returns the duct part number for a duct type and a diameter in metres. The diameter is
    ''' matched against tblDuctHin.Code in millimetres, and the allowed rows are limited by a flag
    ''' column named in the plan group's DuctFlg setting. GetHinban_P is the fallback when nothing
    ''' matches.
    ''' </summary>
    Public Function GetDuctHinban(ByVal strSyuCode As String, ByVal sngDuctSize As Single) As String

        Dim strDuct As String = ""
        Dim strFlg As String = ""

        ' Plan group 1 reads its settings from the standard database with GroupNo 1; any other
        ' group reads the automatic database with its own group number.
        If L_W.PlanGroupNo = 1 Then
            '標準仕様

            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=1" & " AND SetFlg<>2 ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader         'SQL文実行 & オブジェクト設定

            ' Only the first matching settings row counts. Its DuctFlg text is used as a column
            ' name in the next query.
            Do While gdbRDMstHinAuto.Read             '該当データが見つかった間繰返し
                strFlg = gdbRDMstHinAuto.Item("DuctFlg").ToString
                Exit Do
            Loop
            gdbRDMstHinAuto.Close()                       'クローゼ

            ' Builds a filter like Code=100 for a 0.1 m diameter, plus a condition that the
            ' DuctFlg column equals 1. Syu stays a ? parameter bound below.
            gcmdMst.CommandText = "select * from tblDuctHin" & " WHERE " & "Syu=? AND Code=" & sngDuctSize * 1000 & " AND " & strFlg & "=1" & " Order by Syu,Code"
        Else
            '自動仕様
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " AND SetFlg<>2 ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader         'SQL文実行 & オブジェクト設定

            Do While gdbRDMstHinAuto.Read             '該当データが見つかった間繰返し
                strFlg = gdbRDMstHinAuto.Item("DuctFlg").ToString
                Exit Do
            Loop
            gdbRDMstHinAuto.Close()                       'クローゼ

            gcmdMst.CommandText = "select * from tblDuctHin" & " WHERE " & "Syu=? AND Code=" & sngDuctSize * 1000 & " AND " & strFlg & "=1" & " Order by Syu,Code"
        End If

        ' The duct type is bound to the Syu placeholder, and only the first matching row's Hinban
        ' is kept.
        gdbRDMst = ExecuteMstReader(strSyuCode)         'SQL文実行 & オブジェクト設定
        If gdbRDMst.HasRows = False Then        '該当データ無しの場合
        Else
            Do While gdbRDMst.Read             '該当データが見つかった間繰返し
                strDuct = gdbRDMst.Item("Hinban").ToString
                Exit Do
            Loop
        End If
        gdbRDMst.Close()                       'クローゼ

        ' An empty result, whether from no rows or an empty Hinban, falls back to GetHinban_P for
        ' the type code.
        If strDuct = "" Then
            strDuct = GetHinban_P(strSyuCode)
        End If

        ' The VB function-name assignment returns the part number, which may be empty if the
        ' fallback also finds nothing.
        GetDuctHinban = strDuct

    End Function

    ''' <summary>
    ''' Draws the fan PQ chart for a product and the current duct operating point. It loads the PQ
    ''' points into frmMain.flexPQPoint, passes the lblQ1/lblP1 values written by the duct
    ''' calculators to DisplayPQPipeSpline, then runs the form's notch calculation for the selected
    ''' notch button. mintPQDuctMode 3 selects the multi-outlet form.
    ''' </summary>
    Public Sub DisplayPQPipeNew(ByVal strHinban As String)

        Dim intRASA As Short
        Dim sngQ(50) As Single
        Dim sngP(50) As Single
        Dim sngQPoint(6) As Single
        Dim intMode As Short = 0
        Dim strMainPN As String = ""

        intRASA = SelectRASA

        ' Both filter globals end up empty whatever SelectRASA is.
        gstrFilter1 = ""
        gstrFilter2 = ""
        '品番指定フィルター作成

        If SelectRASA = 1 Then
            gstrFilter1 = ""
            gstrFilter2 = ""
        End If

        'この部分で既に発水口は設定済み
        strMainPN = GetMainPN(strHinban)
        ' SetPQPointPipe is given the GetMainPN result, and the spline drawing is given the
        ' GetMainPN_D result.
        strHinban = GetMainPN_D(strHinban)
        SetPQPointPipe(strMainPN)

        ' gintCalcTei is 0 when no operating flow has been calculated (label value 0) and 1
        ' otherwise.
        If mintPQDuctMode = 3 Then
            If CSngSafty(frmHinPQDuctMulti.lblQ1.Text) = 0 Then
                gintCalcTei = 0
            Else
                gintCalcTei = 1
            End If

            ' The label texts are converted back to numbers, so the operating point carries only
            ' the precision of the "0.00" format.
            Call DisplayPQPipeSpline(1, Trim(strHinban), intRASA, CSngSafty(frmHinPQDuctMulti.lblQ1.Text), CSngSafty(frmHinPQDuctMulti.lblP1.Text))

        Else
            If CSngSafty(frmHinPQDuct.lblQ1.Text) = 0 Then
                gintCalcTei = 0
            Else
                gintCalcTei = 1
            End If

            Call DisplayPQPipeSpline(1, Trim(strHinban), intRASA, CSngSafty(frmHinPQDuct.lblQ1.Text), CSngSafty(frmHinPQDuct.lblP1.Text))
        End If

        'PQ値に一致するNOTCHのPQ図を描画

        If SelectNoti = 0 Then SelectNoti = 1

        ' SelectNoti is one-based and cmdNoti is zero-based, hence the -1. A SelectNoti of 0 is
        ' first raised to 1, so the first button is used.
        If mintPQDuctMode = 3 Then
            Call frmHinPQDuctMulti.cmdCalc_Click(frmHinPQDuctMulti.cmdNoti(SelectNoti - 1), New System.EventArgs())
        Else
            Call frmHinPQDuct.cmdCalc_Click(frmHinPQDuct.cmdNoti(SelectNoti - 1), New System.EventArgs())
        End If

    End Sub


    ''' <summary>
    ''' Loads the PQ rows of tbl_fan_pq for the product, the body's grille number and the current
    ''' frequency into frmMain.flexPQPoint, one grid column per table field. With 60 Hz and no rows,
    ''' it repeats the search without the frequency filter.
    ''' </summary>
    Public Sub SetPQPointPipe(ByVal strHinban As String)

        Dim strSAEA As String
        Dim col As Integer
        Dim myrow As DataGridViewRow
        Dim grade As Short
        Dim TmpRow As Short
        Dim intGrille As Short = 0
        Dim strPN As String = strHinban

        '検索用
        If SelectRASA = 0 Then
            ' The direction prefix starts as EA for SelectRASA 0 and SA otherwise, and is matched
            ' with LIKE prefix% below.
            strSAEA = "EA"
        Else
            strSAEA = "SA"
        End If

        ' tbl_fan_pq is searched with the GetMainPN_D form of the number, while tbl_Hontai uses
        ' GetMainPN of the original argument kept in strPN.
        strHinban = GetMainPN_D(strHinban)

        '発生器のグリル番号
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=?"

        ' Reads the body's grille number. A grille value of 999 is replaced by the RA_Max value,
        ' and with several rows the last one read wins.
        gdbRDMst = ExecuteMstReader(GetMainPN(strPN))

        Dim EA As Short
        Dim EAA As Short
        Dim strTmp As String

        Do While gdbRDMst.Read
            strTmp = gdbRDMst.Item("grille").ToString
            intGrille = CIntSafty(strTmp)
            If intGrille = 999 Then
                strTmp = gdbRDMst.Item("RA_Max").ToString
                intGrille = CIntSafty(strTmp)
            End If
        Loop


        gdbRDMst.Close()                       'クローズ

        EA = 0
        EAA = 0

        Dim test As Short

        If SelectRASA = 0 Then
            ' For direction 0, checks whether EAT and EAA rows exist at the current frequency,
            ' setting EA and EAA to 1 when they do.
            gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN=? AND SAEA='EAT' AND Hz=" & L_W.Hz
            gdbRDMst = ExecuteMstReader(strHinban)
            If gdbRDMst.HasRows = True Then
                EA = 1
            End If

            gdbRDMst.Close()
            gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN=? AND SAEA='EAA' AND Hz=" & L_W.Hz
            gdbRDMst = ExecuteMstReader(strHinban)
            If gdbRDMst.HasRows = True Then
                EAA = 1
            End If

            gdbRDMst.Close()

            If EA = 1 Then
            End If
            ' With test set to 2, the Select Case takes the EAB branch, so whenever EAA rows exist
            ' the search prefix becomes EAB.
            If EAA = 1 Then
                test = 2
                Select Case test
                    Case 1
                        strSAEA = "EAA"
                    Case 2
                        strSAEA = "EAB"
                    Case Else
                        strSAEA = "EA"
                End Select
            End If
        End If

        ' Main query: product and direction prefix are bound parameters, while grille and
        ' frequency are concatenated into the text. Rows are ordered by notch, so grid rows follow
        ' notch order.
        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN=? AND SAEA LIKE ? AND grille=" & intGrille & " AND Hz=" & L_W.Hz
        gcmdMst.CommandText += " Order by PN,notch"

        gdbRDMst = ExecuteMstReader(strHinban, strSAEA & "%")         'SQL文実行 & オブジェクト設定

        ' With no rows, the grid is emptied of both columns and rows. At 60 Hz this empty state
        ' triggers the retry further down.
        If gdbRDMst.HasRows = False Then        '該当データ無しの場合
            frmMain.flexPQPoint.ColumnCount = 0
            frmMain.flexPQPoint.Rows.Clear()
            If L_W.Hz = 60 Then
            End If
        Else

            'カラムヘッダ読込み
            frmMain.flexPQPoint.ColumnCount = 0                'グリッドクリア
            frmMain.flexPQPoint.Rows.Clear()
            ' Rebuilds the columns from the reader's field names, so the grid's column order is
            ' the table's field order.
            For col = 0 To gdbRDMst.FieldCount - 1             'フィールド数分繰返し
                frmMain.flexPQPoint.Columns.Add("Column" & col + 1, gdbRDMst.GetName(col))  'フィールド名をフレックスグリッド項目名に設定
            Next
            myrow = frmMain.flexPQPoint.Rows.Item(0)

            'データ読込み & 表示
            grade = 1
            TmpRow = 0
            ' Each record adds a row and fills it cell by cell. TmpRow tracks the index of the row
            ' just added.
            Do While gdbRDMst.Read             '該当データが見つかった間繰返し
                frmMain.flexPQPoint.Rows.Add()    'フレックスグリッド行数＋１

                grade = 0
                For col = 0 To gdbRDMst.FieldCount - 1             '項目数分繰返し
                    frmMain.flexPQPoint.Item(col, TmpRow).Value = gdbRDMst.Item(col).ToString        'フレックスグリッドに項目読込み
                Next col
                TmpRow += 1     '20060801

            Loop
        End If
        gdbRDMst.Close()

        '60Hzで該当データが無ければ周波数指定なしで再検索
        If L_W.Hz = 60 Then

            ' The retry drops the Hz condition and matches SAEA exactly rather than as a prefix,
            ' so an EA or SA value stored with a suffix is not found here.
            If frmMain.flexPQPoint.Rows.Count = 0 Then

                gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN=? AND SAEA=? AND grille=" & intGrille & " Order by PN,notch"

                gdbRDMst = ExecuteMstReader(strHinban, strSAEA)         'SQL文実行 & オブジェクト設定

                If gdbRDMst.HasRows = False Then        '該当データ無しの場合
                    frmMain.flexPQPoint.ColumnCount = 0
                    frmMain.flexPQPoint.Rows.Clear()
                    If L_W.Hz = 60 Then
                    End If
                Else

                    'カラムヘッダ読込み
                    frmMain.flexPQPoint.ColumnCount = 0                'グリッドクリア
                    frmMain.flexPQPoint.Rows.Clear()
                    For col = 0 To gdbRDMst.FieldCount - 1             'フィールド数分繰返し
                        frmMain.flexPQPoint.Columns.Add("Column" & col + 1, gdbRDMst.GetName(col))  'フィールド名をフレックスグリッド項目名に設定
                    Next
                    myrow = frmMain.flexPQPoint.Rows.Item(0)

                    'データ読込み & 表示
                    grade = 1
                    TmpRow = 0
                    Do While gdbRDMst.Read             '該当データが見つかった間繰返し
                        frmMain.flexPQPoint.Rows.Add()    'フレックスグリッド行数＋１

                        grade = 0
                        For col = 0 To gdbRDMst.FieldCount - 1             '項目数分繰返し
                            frmMain.flexPQPoint.Item(col, TmpRow).Value = gdbRDMst.Item(col).ToString        'フレックスグリッドに項目読込み
                        Next col
                        TmpRow += 1     '20060801

                    Loop
                End If
                gdbRDMst.Close()


            End If
        End If

    End Sub

    ''' <summary>
    ''' Prepares the PQ panel of the duct form for a product with no duct calculation. It returns
    ''' the body's grille number through intGrille, enables the RA and SA buttons according to which
    ''' tbl_fan_pq rows exist, and builds the notch buttons from the body's notch data. The button
    ''' at the form's mintLH index is preselected into SelectNoti, and only notches present in
    ''' lstNotchOnOff stay enabled.
    ''' </summary>
    Public Sub DisplayPrePQ_NonDuct(ByVal strHinban As String, ByRef intGrille As Short)
        '吹出口grilの取得PQ図印字

        Dim intKigou As Short
        Dim intKigou2 As Short
        Dim intLH As Short
        Dim i As Short
        Dim intNotch As Short
        Dim intNotchType As Short

        Dim strMainPN As String = ""
        Dim strPN As String = ""

        strMainPN = GetMainPN(strHinban)
        strPN = GetMainPN_D(strHinban)

        ' intGrille is ByRef and is reset first, so the caller gets 0 when tbl_Hontai has no row
        ' for the product.
        intGrille = 0

        '本体発水口を取得
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=? Order by MainPN"

        ' Only the first tbl_Hontai row is used. It supplies the grille, the notch count and the
        ' notch type.
        gdbRDMst = ExecuteMstReader(strMainPN)         'SQL文実行 & オブジェクト設定
        Do While gdbRDMst.Read()

            intGrille = CShort(gdbRDMst.Item("grille"))
            intNotch = CShort(gdbRDMst.Item("notch"))
            intNotchType = CShort(gdbRDMst.Item("notchtype"))

            Exit Do
        Loop
        gdbRDMst.Close()                       'クローズ


        ' The grille number is kept in the grid's Tag. intLH is the preselected notch index, taken
        ' from the EA or SA entry of mintLH according to SelectRASA.
        If mintPQDuctMode = 3 Then
            frmHinPQDuctMulti.flexDuctCalc.Tag = intGrille
            If SelectRASA = 0 Then
                intLH = frmHinPQDuctMulti.mintLH(VentSizeCol.inEAKikiDx)
            Else
                intLH = frmHinPQDuctMulti.mintLH(VentSizeCol.inSAKikiDx)
            End If
        Else
            frmHinPQDuct.flexDuctCalc.Tag = intGrille
            If SelectRASA = 0 Then
                intLH = frmHinPQDuct.mintLH(VentSizeCol.inEAKikiDx)
            Else
                intLH = frmHinPQDuct.mintLH(VentSizeCol.inSAKikiDx)
            End If
        End If


        ' The RA button is enabled only when EA-prefixed PQ rows exist. When disabled, its colour
        ' is reset to the default.
        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN=? AND SAEA LIKE 'EA%' Order by PN"


        gdbRDMst = ExecuteMstReader(strPN)         'SQL文実行 & オブジェクト設定
        If gdbRDMst.HasRows = False Then        '該当データ無しの場合
            If mintPQDuctMode = 3 Then
                frmHinPQDuctMulti.cmdRA.Enabled = False
                If frmHinPQDuctMulti.cmdRA.BackColor <> System.Windows.Forms.Control.DefaultBackColor Then
                    frmHinPQDuctMulti.cmdRA.BackColor = System.Windows.Forms.Control.DefaultBackColor
                End If
            Else
                frmHinPQDuct.cmdRA.Enabled = False
                If frmHinPQDuct.cmdRA.BackColor <> System.Windows.Forms.Control.DefaultBackColor Then
                    frmHinPQDuct.cmdRA.BackColor = System.Windows.Forms.Control.DefaultBackColor
                End If
            End If
        Else


            If mintPQDuctMode = 3 Then
                frmHinPQDuctMulti.cmdRA.Enabled = True
            Else
                frmHinPQDuct.cmdRA.Enabled = True
            End If
        End If
        gdbRDMst.Close()                       'クローズ

        ' The SA button follows the same rule, based on rows whose SAEA is exactly SA.
        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE PN=? AND SAEA='SA' Order by PN"


        gdbRDMst = ExecuteMstReader(strPN)         'SQL文実行 & オブジェクト設定
        If gdbRDMst.HasRows = False Then        '該当データ無しの場合

            If mintPQDuctMode = 3 Then
                frmHinPQDuctMulti.cmdSA.Enabled = False
                If frmHinPQDuctMulti.cmdSA.BackColor <> System.Windows.Forms.Control.DefaultBackColor Then
                    frmHinPQDuctMulti.cmdSA.BackColor = System.Windows.Forms.Control.DefaultBackColor
                End If
            Else
                frmHinPQDuct.cmdSA.Enabled = False
                If frmHinPQDuct.cmdSA.BackColor <> System.Windows.Forms.Control.DefaultBackColor Then
                    frmHinPQDuct.cmdSA.BackColor = System.Windows.Forms.Control.DefaultBackColor
                End If
            End If

        Else

            If mintPQDuctMode = 3 Then
                frmHinPQDuctMulti.cmdSA.Enabled = True
            Else
                frmHinPQDuct.cmdSA.Enabled = True
            End If
        End If
        gdbRDMst.Close()                       'クローズ

        ' Both locals are still 0 here, so the notch count and notch type read from tbl_Hontai are
        ' copied in.
        If intKigou2 = 0 And intKigou = 0 Then

            intKigou = intNotch
            intKigou2 = intNotchType
        End If

        ' The notch count is kept in picPQ.Tag for the drawing code.
        If mintPQDuctMode = 3 Then
            frmHinPQDuctMulti.picPQ.Tag = intKigou
        Else
            frmHinPQDuct.picPQ.Tag = intKigou
        End If

        If mintPQDuctMode = 3 Then

            ' SetNotch fills the combo box for the notch type, and each entry's text is copied
            ' onto the matching button, which is made visible and enabled.
            frmHinPQDuctMulti.cboNotch.Items.Clear()
            Call SetNotch(intKigou2, frmHinPQDuctMulti.cboNotch)

            For i = 0 To frmHinPQDuctMulti.cboNotch.Items.Count - 1

                'コマンドボタンは0番始まり
                frmHinPQDuctMulti.cmdNoti(i).Text = frmHinPQDuctMulti.cboNotch.Items(i).ToString
                frmHinPQDuctMulti.cmdNoti(i).Visible = True
                frmHinPQDuctMulti.cmdNoti(i).Enabled = True

                ' The button at index intLH is highlighted and SelectNoti records it one-based, so
                ' index 2 gives SelectNoti 3.
                If i = intLH Then
                    frmHinPQDuctMulti.cmdNoti(i).BackColor = Color.LightSalmon
                    SelectNoti = i + 1
                Else
                    frmHinPQDuctMulti.cmdNoti(i).BackColor = System.Windows.Forms.Control.DefaultBackColor
                End If
            Next
            ' A single-notch product whose first button got no text is labelled with the
            ' no-strength-switch caption.
            If intKigou = 1 And frmHinPQDuctMulti.cmdNoti(0).Text = "" Then
                frmHinPQDuctMulti.cmdNoti(0).Text = "強弱なし"
            End If

            ' Hides the buttons from the notch count up to index 9. With 3 notches, buttons 0–2
            ' stay and 3–9 are hidden; the code assumes ten buttons.
            For i = intKigou To 9
                frmHinPQDuctMulti.cmdNoti(i).Visible = False
            Next

        Else


            frmHinPQDuct.cboNotch.Items.Clear()
            Call SetNotch(intKigou2, frmHinPQDuct.cboNotch)

            For i = 0 To frmHinPQDuct.cboNotch.Items.Count - 1

                'コマンドボタンは0番始まり
                frmHinPQDuct.cmdNoti(i).Text = frmHinPQDuct.cboNotch.Items(i).ToString
                frmHinPQDuct.cmdNoti(i).Visible = True
                frmHinPQDuct.cmdNoti(i).Enabled = True

                If i = intLH Then
                    frmHinPQDuct.cmdNoti(i).BackColor = Color.LightSalmon
                    SelectNoti = i + 1
                Else
                    frmHinPQDuct.cmdNoti(i).BackColor = System.Windows.Forms.Control.DefaultBackColor
                End If
            Next
            If intKigou = 1 And frmHinPQDuct.cmdNoti(0).Text = "" Then
                frmHinPQDuct.cmdNoti(0).Text = "強弱なし"
            End If

            For i = intKigou To 9
                frmHinPQDuct.cmdNoti(i).Visible = False
            Next
        End If


        Dim notchNo As Short
        Dim j As Short

        notchNo = 0

        If mintPQDuctMode = 3 Then

            ' SetNotchOnOff lists the one-based notch numbers connected to the body. When the list
            ' is non-empty, each visible button is disabled unless its number appears in the list.
            frmHinPQDuctMulti.lstNotchOnOff.Items.Clear()
            Call SetNotchOnOff(strHinban, 0, frmHinPQDuctMulti.lstNotchOnOff)

            '本体に接続されているNOTCHのみONにする
            If frmHinPQDuctMulti.lstNotchOnOff.Items.Count > 0 Then
                For i = 0 To 10 - 1
                    If frmHinPQDuctMulti.cmdNoti(i).Visible = False Then
                        Exit For
                    End If
                    frmHinPQDuctMulti.cmdNoti(i).Enabled = False

                    '全てのON-OFF数分くり返し
                    For j = 0 To frmHinPQDuctMulti.lstNotchOnOff.Items.Count - 1

                        ' The early exit assumes the list ascends. Example with entries 1 and 3:
                        ' button 0 matches 1, button 1 stops at 3 and stays disabled, and button 2
                        ' matches 3.
                        notchNo = CIntSafty(frmHinPQDuctMulti.lstNotchOnOff.Items.Item(j).ToString) - 1
                        If notchNo > i Then
                            Exit For
                        End If
                        If notchNo = i Then
                            frmHinPQDuctMulti.cmdNoti(i).Enabled = True
                            Exit For
                        End If
                    Next
                Next
            End If

            ' The PQ picture is hidden when the body has no notch count.
            If intKigou = 0 Then
                frmHinPQDuctMulti.picPQ.Visible = False
            Else
                frmHinPQDuctMulti.picPQ.Visible = True
            End If
        Else

            frmHinPQDuct.lstNotchOnOff.Items.Clear()
            Call SetNotchOnOff(strHinban, 0, frmHinPQDuct.lstNotchOnOff)

            '本体に接続されているNOTCHのみONにする
            If frmHinPQDuct.lstNotchOnOff.Items.Count > 0 Then
                For i = 0 To 10 - 1
                    If frmHinPQDuct.cmdNoti(i).Visible = False Then
                        Exit For
                    End If
                    frmHinPQDuct.cmdNoti(i).Enabled = False

                    '全てのON-OFF数分くり返し
                    For j = 0 To frmHinPQDuct.lstNotchOnOff.Items.Count - 1

                        notchNo = CIntSafty(frmHinPQDuct.lstNotchOnOff.Items.Item(j).ToString) - 1
                        If notchNo > i Then
                            Exit For
                        End If
                        If notchNo = i Then
                            frmHinPQDuct.cmdNoti(i).Enabled = True
                            Exit For
                        End If
                    Next
                Next
            End If

            If intKigou = 0 Then
                frmHinPQDuct.picPQ.Visible = False
            Else
                frmHinPQDuct.picPQ.Visible = True
            End If

        End If


    End Sub

    ''' <summary>
    ''' Fills a combo box with the distinct outlet part numbers from tbl_grille_V for one duct value
    ''' and air direction, limited to shape 2 and ceiling use. Rows whose ζ column for the direction
    ''' equals 999 are left out.
    ''' </summary>
    Public Sub Gril_Set(ByRef cboGril As System.Windows.Forms.ComboBox, ByVal intDuct As Short, ByVal intRASA As Short)

        Dim intLineCount As Short = 0
        Dim intDCno As Short = 0
        Dim strHinba As String = ""

        cboGril.Items.Clear()

        gcmdMst.CommandText = "select * from tbl_grille_V"

        ' Direction 0 filters on zetaRA and any other value on zetaSA, the same columns the multi
        ' calculator reads.
        If intRASA = 0 Then
            gcmdMst.CommandText += " WHERE zetaRA<>999"
        Else
            gcmdMst.CommandText += " WHERE zetaSA<>999"
        End If
        gcmdMst.CommandText += " AND duct=" & intDuct
        '20060424
        gcmdMst.CommandText += " AND shape=2"
        gcmdMst.CommandText += " AND youto_Tenjo=1"

        gcmdMst.CommandText += " Order by duct,Hinban_GR"

        ' Runs without parameters. ExecuteMstReader clears the parameter list after each use, so
        ' none are left over from earlier queries.
        gdbRDMst = gcmdMst.ExecuteReader         'SQL文実行 & オブジェクト設定

        ' The ORDER BY keeps equal part numbers together, so comparing with the previous row is
        ' enough to add each part number once.
        Do While gdbRDMst.Read = True

            If strHinba <> gdbRDMst.Item("Hinban_GR").ToString Then
                cboGril.Items.Add(gdbRDMst.Item("Hinban_GR").ToString)

            End If
            strHinba = gdbRDMst.Item("Hinban_GR").ToString
        Loop
        gdbRDMst.Close()                       'クローゼ

    End Sub

    ''' <summary>
    ''' Binds each argument, in order, to the next ? placeholder of the command text already set on
    ''' gcmdMst, then returns the open reader. OleDb binds by position, so argument order must
    ''' follow the placeholders.
    ''' </summary>
    Private Function ExecuteMstReader(ByVal ParamArray objValues() As Object) As System.Data.OleDb.OleDbDataReader
        gcmdMst.Parameters.Clear()
        For Each objValue As Object In objValues
            gcmdMst.Parameters.AddWithValue("?", objValue)
        Next
        ExecuteMstReader = gcmdMst.ExecuteReader
        ' Clearing after execution leaves gcmdMst without parameters for later callers that call
        ' ExecuteReader directly. The caller still has to close the returned reader.
        gcmdMst.Parameters.Clear()
    End Function

End Module
