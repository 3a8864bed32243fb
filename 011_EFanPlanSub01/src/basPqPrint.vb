' Computes the static pressure loss of a round primary duct, its optional branch ducts and grilles
' and the pipe hood, then fills the calculation grid of frmHinPQDuct or frmHinPQDuctMulti and
' loads the fan P-Q points and notch buttons for the chart. The CalcDuct routines read their
' inputs from form text boxes and master tables and write flow and loss into lblQ1 and lblP1.
' DisplayPQPipeNew later reads those labels back to draw the curve. Every query shares gcmdMst and
' gdbRDMst, so each reader is closed before the next ExecuteReader, and SetMstParam supplies the
' single positional parameter. The module fields mintPQDuctMode and mintGrilleCnt choose the form
' and the number of branches.
Option Strict Off
Option Explicit On


Module basPqPrint

    ''' <summary>
    ''' Used only as NS - 4, which makes column 2 the value column of the single-system calculation
    ''' grid.
    ''' </summary>
    Public Const NS As Short = 6
    Private mdblSX(10), mdblSY(10), mdblDB(10), mdblTA(10) As Double
    Private mdblA1(10, 10) As Double
    Private mdblSA(10, 10) As Double

    Public Const mciPQ_CNT As Short = 5
    Public Const mciKEISU_CNT As Short = 6
    ''' <summary>
    ''' mciWORK_CNT sizes the sngPCalc scratch array as indices 0 to 9. The loss formulas use slots
    ''' 1 to 8.
    ''' </summary>
    Public Const mciWORK_CNT As Short = 10
    '---2010.03.19 +---------------------------------------------------
    Public gstrNoch As String
    Public gsngMaxFuryoH As Single
    '---2010.03.19 +---------------------------------------------------

    Public Const PI As Double = 3.141592

    ''' <summary>
    ''' These constants give the fixed layout of the multi-branch grid. Row 0 is the room row, row 1
    ''' the maximum marker and row 2 the room names. Values start at row 3, column 4. Grille blocks
    ''' span 6 rows (3–8) and branch-duct blocks 9 rows (9–17). Rows 19–27 hold the main duct, rows
    ''' 28–33 the hood and row 34 the total. CalcDuctPipeMulti writes these row numbers as literals,
    ''' so any layout change must be made in both places.
    ''' </summary>
    Public Const DuctPipeMulti_posTop As Short = 3
    Public Const DuctPipeMulti_posLeft As Short = 4
    Public Const DuctPipeMulti_BuLineCnt As Short = 6
    Public Const DuctPipeMulti_DuLineCnt As Short = 9
    Public Const DuctPipeMulti_posRoom As Short = 0
    Public Const DuctPipeMulti_posMax As Short = 1
    Public Const DuctPipeMulti_posRoomName As Short = 2
    Public Const DuctPipeMulti_posBuQ_0 As Short = 3
    Public Const DuctPipeMulti_posBuSize_0 As Short = 4
    Public Const DuctPipeMulti_posBuQs_0 As Short = 5
    Public Const DuctPipeMulti_posBuDs_0 As Short = 6
    Public Const DuctPipeMulti_posBuPs_0 As Short = 7
    Public Const DuctPipeMulti_posBuP1_0 As Short = 8
    Public Const DuctPipeMulti_posDuQ_0 As Short = 9
    Public Const DuctPipeMulti_posDuQs_0 As Short = 10
    Public Const DuctPipeMulti_posDuSize_0 As Short = 11
    Public Const DuctPipeMulti_posDuDs_0 As Short = 12
    Public Const DuctPipeMulti_posDuLen_0 As Short = 13
    Public Const DuctPipeMulti_posDuMas_0 As Short = 14
    Public Const DuctPipeMulti_posDuPs_0 As Short = 15
    Public Const DuctPipeMulti_posDuCnt_0 As Short = 16
    Public Const DuctPipeMulti_posDuP1_0 As Short = 17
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
    Public Const DuctPipeMulti_posBuQ_1 As Short = 28
    Public Const DuctPipeMulti_posBuSize_1 As Short = 29
    Public Const DuctPipeMulti_posBuQs_1 As Short = 30
    Public Const DuctPipeMulti_posBuDs_1 As Short = 31
    Public Const DuctPipeMulti_posBuPs_1 As Short = 32
    Public Const DuctPipeMulti_posBuP1_1 As Short = 33
    Public Const DuctPipeMulti_posP1 As Short = 34

    ''' <summary>
    ''' The value 3 routes DisplayPQPipeNew, DisplayPrePQ_NonDuct and the notch handling to
    ''' frmHinPQDuctMulti. Every other value uses frmHinPQDuct.
    ''' </summary>
    Public mintPQDuctMode As Short = 0 '1:スイング吹出ダクトTYPE 2:長方形ダクトTYPE 3:円型ダクトTYPE   0:ダクトなし
    ''' <summary>
    ''' When this is 2, CalcDuctPipeMulti reads and computes a second branch. The branch flow is the
    ''' total flow divided by this count plus one.
    ''' </summary>
    Public mintGrilleCnt As Short = 0   '枝ダクト分岐数0 or 2

    Public mintRASizeP As Short = 0 '排気パイプサイズ(計算結果)用

    ''' <summary>
    ''' Single-system loss: loss of the round primary duct plus loss of the pipe hood, both scaled
    ''' from a reference dynamic pressure at the base flow. intMode -1 keeps raw values. Other modes
    ''' pass intermediates through CsngMar2. intMode 1 or higher also fills the grid and the result
    ''' labels. sngP1 returns the total in every mode.
    ''' </summary>
    Public Sub CalcDuctPipe(ByRef intMode As Short, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef sngP1 As Single)
        '-------------------------------------------------------------------------
        ' 機能           ：円型１次ダクトに接続するパイプ圧損計算（１系統のみ）
        ' int Mode       入力：0:計算のみ　　　　　　　　1:印刷付き
        ' intRASA        入力：0:室外機     1:室内機
        ' sngQ0          入力：風量
        ' sngP1          出力：１次ダクトの圧損
        '-------------------------------------------------------------------------
        Dim intListMode As Short

        Dim intCol As Short
        Dim intRow As Short
        Dim cntMst As System.Windows.Forms.Control

        Dim sngDL As Single '今回追加用
        Dim sngDM As Single '今回追加用
        Dim sngAtu As Single
        Dim sngDb As Single
        Dim sngZetaP As Single

        Dim sngSumP1 As Single

        Dim strKeiu As String
        Dim strQ1 As String
        Dim strBN As String
        Dim strData As String

        Dim strPipe_0(7) As String
        Dim strPipe_1(6) As String
        Dim strPipe_P1(8) As String

        Dim sngPCalc() As Single

        Dim strHinban_P As String
        Dim strHinban_H As String

        strQ1 = ""

        On Error GoTo ErrorHandle
        ' When this global flag is 1, the alternative calculation in CalcDuctPipe_S is used
        ' instead, and none of the code below runs.
        If gintDuctPQ_S2030 = 1 Then
            CalcDuctPipe_S(intMode, intRASA, sngQ0, sngP1)
            Exit Sub
        End If

        '@@@20040230変更
        gcmdMst.CommandText = "select * from tbl_AirDensity WHERE Code='AirDensity'"
        ' Air density is read from the settings table. The last row read wins. If the table has no
        ' rows, sngAirDensity keeps the value it held before, and the dynamic pressure below
        ' depends on it.
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
            '何もしない
        Else
            Do While (gdbRDMst.Read())
                sngAirDensity = gdbRDMst("Set_Value")
            Loop
        End If
        gdbRDMst.Close()

        'ダクト圧損の計算
        strKeiu = Trim(frmHinPQDuct.lblHinban.Text)
        strHinban_H = Trim(frmHinPQDuct.lblFDHinban.Text)
        ' The four inputs are the friction factor λ, the bend loss ζB, the duct length L and the
        ' bend count. The count is held in intCol for now, and intCol is reset to the grid value
        ' column before printing.
        sngAtu = CSngSafty(frmHinPQDuct.txtInput(0).Text)
        sngDM = CSngSafty(frmHinPQDuct.txtInput(1).Text)
        sngDL = CSngSafty(frmHinPQDuct.txtInput(2).Text)
        intCol = CIntSafty(frmHinPQDuct.txtInput(3).Text)

        '---2010.03.08---->
        If IsPaipe_All_In(frmHinPQDuct.mintKikiFlg_N) = 1 Then
            ' intRASA is ByRef, so the choice made here is returned to the caller. If
            ' IsPaipe_All_In returns 1, the value is 1. If the unit type is 13 or IsTen_In returns
            ' 1, the form's mintMode is used. Otherwise the value is 0. This value chooses between
            ' the zetaEA and zetaOA hood columns.
            intRASA = 1
        Else
            If frmHinPQDuct.mintKikiType = 13 Then
                intRASA = frmHinPQDuct.mintMode
            ElseIf IsTen_In(frmHinPQDuct.mintKikiFlg_N) = 1 Then
                intRASA = frmHinPQDuct.mintMode
            Else
                intRASA = 0
            End If
        End If
        '---2010.03.08<----

        sngQ0 = sngQ0 / 1   '---2010.03.08 mod

        '---------------------------------------------------------
        'パイプ圧損の計算(パイプフードの圧損）

        strHinban_P = GetMainPN(strKeiu)
        ' The pipe diameter comes from the Kokei column of MstHinS0New and is converted from mm to
        ' m. With several rows the last one wins. With no rows the diameter is 0, and the later
        ' divisions by D then raise errors that On Error Resume Next passes over.
        gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN LIKE ?"
        SetMstParam(strHinban_P)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        If gdbRDMst.HasRows = False Then
            sngDb = 0
        Else
            Do While (gdbRDMst.Read())
                strData = gdbRDMst("Kokei").ToString
                sngDb = CSngSafty(strData) / 1000         '単位 mm → m
            Loop
        End If
        gdbRDMst.Close()

        ' The hood loss coefficient is looked up by hood product number: zetaEA when intRASA is 0,
        ' zetaOA otherwise. It stays 0 when the hood is not found.
        gcmdMst.CommandText = "select * from tbl_Hood WHERE Hinban_H =?"
        SetMstParam(strHinban_H)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        If gdbRDMst.HasRows = False Then
            sngZetaP = 0
        Else
            Do While (gdbRDMst.Read())
                If intRASA = 0 Then
                    strData = gdbRDMst("zetaEA")
                    sngZetaP = CSngSafty(strData)
                Else
                    strData = gdbRDMst("zetaOA")
                    sngZetaP = CSngSafty(strData)
                End If
            Loop
        End If
        gdbRDMst.Close()
        ' When manual entry is switched on, a nonzero value typed in txtZeta replaces the table
        ' coefficient. A blank or zero entry keeps the table value.
        If frmHinPQDuct.mintZetaHand = 1 Then
            If CSngSafty(frmHinPQDuct.txtZeta.Text) = 0 Then

            Else
                sngZetaP = CSngSafty(frmHinPQDuct.txtZeta.Text)
            End If

        End If


        ' From here to On Error GoTo 0, any failing conversion or division only skips its own
        ' statement. The affected slot keeps its earlier content and the routine carries on.
        On Error Resume Next
        ReDim sngPCalc(mciWORK_CNT - 1)

        ' The string arrays store numbers as text and are converted back with CSng. In strPipe_0,
        ' slot 0 is Q, 1 is D, 2 is Qs, 3 is Pv and 6 is the product number, matching BuzaiCode.
        ' In strPipe_1, slot 0 is L, 1 is λ, 2 is ζB, 3 is the count, 4 is the loss and 5 is the
        ' duct number, matching the first DuctCode members.
        strPipe_0(6) = strKeiu          'パイプ型式
        strPipe_0(0) = sngQ0            '風量Q
        strPipe_0(1) = sngDb            'Dsize
        '2010.03.18-------->
        If intMode = -1 Then
            ' The base flow Qs depends only on the diameter through SetBaseQ. It is passed through
            ' CsngMar2 in every mode except -1.
            strPipe_0(2) = SetBaseQ(CSng(strPipe_0(1)))                         'BASE風量
        Else
            strPipe_0(2) = CsngMar2(SetBaseQ(CSng(strPipe_0(1))))               'BASE風量
        End If
        '2010.03.18<--------
        '2010.03.18-------->
        If intMode = -1 Then
            ' Pv = 0.5·ρ·(Qs/3600 / π(D/2)²)². For D = 0.1 m the area is 0.007854 m². With Qs =
            ' 100 m³/h the speed is 3.54 m/s, and with ρ = 1.2 this gives Pv ≈ 7.51 Pa. Both
            ' branches are identical, so in this routine Pv is never passed through CsngMar2.
            strPipe_0(3) = 0.5 * sngAirDensity * CSng(strPipe_0(2) / 3600 / (CSng(strPipe_0(1) / 2) ^ 2 * PI)) ^ 2  '基準動圧
        Else
            strPipe_0(3) = 0.5 * sngAirDensity * CSng(strPipe_0(2) / 3600 / (CSng(strPipe_0(1) / 2) ^ 2 * PI)) ^ 2  '基準動圧
        End If
        '2010.03.18<--------
        strPipe_0(5) = 0

        ' The duct product number is only looked up when the form has a duct kind set. Otherwise
        ' it stays empty in the grid.
        strBN = ""
        If frmHinPQDuct.mstrDuctSyu <> "" Then
            strBN = GetDuctHinban(frmHinPQDuct.mstrDuctSyu, sngDb)
        End If
        strPipe_1(5) = strBN            'ダクト品番 20/4/12
        strPipe_1(0) = sngDL            'ダクト長さ
        strPipe_1(2) = sngDM            '曲りの圧力損失
        strPipe_1(1) = sngAtu           '摩擦係数
        strPipe_1(3) = intCol           'Δの数

        ' The duct loss formula reads its operands from these sngPCalc slots. The same slot
        ' numbering is reused for every segment in CalcDuctPipeMulti.
        sngPCalc(6) = strPipe_1(1)      '摩擦係数
        sngPCalc(3) = strPipe_1(0)      'ダクト長さ
        sngPCalc(2) = strPipe_0(1)      'Dsize
        sngPCalc(7) = strPipe_1(2)      '曲りの圧力損失
        sngPCalc(8) = strPipe_1(3)      'ΔNo
        sngPCalc(5) = strPipe_0(3)      '基準動圧
        sngPCalc(1) = strPipe_0(0)      '風量
        sngPCalc(4) = strPipe_0(2)      'Qs


        If intMode = -1 Then
            ' Duct loss = (λ·L/D + ζB·n)·Pv·(Q/Qs)². With λ 0.02, L 5, D 0.1, ζB 0.3, n 2, Pv
            ' 7.51, Q 50 and Qs 100: (1.0 + 0.6)·7.51·0.25 ≈ 3.00 Pa.
            strPipe_1(4) = (sngPCalc(6) * sngPCalc(3) / sngPCalc(2) + sngPCalc(7) * sngPCalc(8)) * sngPCalc(5) * (sngPCalc(1) / sngPCalc(4)) ^ 2
        Else
            strPipe_1(4) = CsngMar2((sngPCalc(6) * sngPCalc(3) / sngPCalc(2) + sngPCalc(7) * sngPCalc(8)) * sngPCalc(5) * (sngPCalc(1) / sngPCalc(4)) ^ 2)
        End If

        strPipe_P1(6) = strHinban_H     'パイプフード
        strPipe_P1(4) = sngZetaP        'ζ
        strPipe_P1(1) = sngDb           'Dsize
        If intMode = -1 Then
            ' Hood loss = ζ·Pv·(Q/Qs)², using the same reference values as the duct. With ζ 1.5
            ' and the figures above: 1.5·7.51·0.25 ≈ 2.82 Pa.
            strPipe_P1(5) = CSng(strPipe_P1(4)) * CSng(strPipe_0(3)) * (CSng(strPipe_0(0)) / CSng(strPipe_0(2))) ^ 2 '修正計算
        Else
            strPipe_P1(5) = CsngMar2(CSng(strPipe_P1(4)) * CSng(strPipe_0(3)) * (CSng(strPipe_0(0)) / CSng(strPipe_0(2))) ^ 2) '修正計算
        End If
        '----------------------------------------

        '１次ダクトの圧損
        sngP1 = CSng(strPipe_1(4)) + CSng(strPipe_P1(5))

        '---------------------------------------------------------
        On Error GoTo 0
        ' Modes -1 and 0 stop here with sngP1 set. The grid and the labels lblQ1 and lblP1 are
        ' left untouched, so a later DisplayPQPipeNew call shows the values from the last printing
        ' run.
        If intMode < 1 Then Exit Sub

        cntMst = frmHinPQDuct.flexDuctCalc
        intRow = 0 ' 1999.11.1
        ' intCol now becomes the grid value column, 2. Its earlier role as the bend count is
        ' finished.
        intCol = NS - 4
        '---------------------------------------------------------
        'カラムセット

        '★はじめ
        '-------------------------------------------------------
        intListMode = 1

        '---------------------------------------------------------
        '１次ダクト
        '1.1セット
        If intListMode = 1 Then

            ' Rows 0 to 8 hold the duct block: caption and duct number in column 0, item labels in
            ' column 1 and values in column 2. The last row carries the formula text and the
            ' result.
            frmHinPQDuct.flexDuctCalc.Item(intRow, 0) = "1次ダクト"
            frmHinPQDuct.flexDuctCalc.Item(intRow + 1, 0) = strPipe_1(5)

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(1)  風量 Ｑ     　 (m3/h)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_0(0)), "0.00")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(2)  基準風量 Ｑｓ　(m3/h)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_0(2)), "0")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(3)  ダクト径 Ｄ　  (m)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_0(1)), "0.00")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(4)  基準動圧 Ｐｖ　(Pa)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_0(3)), "0.00")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(5)  ダクト長さ Ｌ　　  (m)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_1(0)), "0.0###")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(6)  摩擦係数 λ"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_1(1)), "0.000")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(7)  曲りのζB"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_1(2)), "0.000")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(8)  曲りの個数"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_1(3)), "0")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "=[(6)×(5)/(3)+(7)×(8)]×(4)×[(1)/(2)]^2"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_1(4)), "0.00")

            ' Moving the current cell and then writing "(ｲ)" into column 0 of the result row tags
            ' that row so the total row can refer to it.
            frmHinPQDuct.flexDuctCalc.Row = intRow '1999.11.1
            frmHinPQDuct.flexDuctCalc.Col = 0      '1999.11.1
            frmHinPQDuct.flexDuctCalc.Item(intRow, 0) = "(ｲ)"
            '------------------------
            'パイプフード

            intRow = intRow + 1

            ' The hood block follows directly after the duct rows and shares the same Q, D, Qs and
            ' Pv values. Only ζ and the result are its own.
            frmHinPQDuct.flexDuctCalc.Item(intRow, 0) = "ﾊﾟｲﾌﾟﾌｰﾄﾞ"
            frmHinPQDuct.flexDuctCalc.Item(intRow + 1, 0) = strPipe_P1(6)

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(1)  風量 Ｑ     　 (m3/h)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_0(0)), "0.00")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(2)  ダクト径 Ｄ　  (m)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_0(1)), "0.00")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(3)  基準風量 Ｑｓ　(m3/h)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_0(2)), "0")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(4)  基準動圧 Ｐｖ　(Pa)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_0(3)), "0.00")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(5)  室外端末  ζ"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_P1(4)), "0.00")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "=(5)×(4)×[(1)/(3)]^2"
            ' 1999.11.1
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(strPipe_P1(5)), "0.00")

            frmHinPQDuct.flexDuctCalc.Row = intRow
            frmHinPQDuct.flexDuctCalc.Col = 0
            frmHinPQDuct.flexDuctCalc.Item(intRow, 0) = "(ﾛ)"
            '---------------------------------------------------
            '1次ダクトの圧損

            intRow = intRow + 1
            frmHinPQDuct.flexDuctCalc.Row = intRow
            frmHinPQDuct.flexDuctCalc.Col = 1
            ' The total row repeats the sum already held in sngP1. Afterwards the grid's row count
            ' is trimmed to the rows actually written, which removes leftovers from a longer
            ' earlier run.
            frmHinPQDuct.flexDuctCalc.Item(intRow, 0) = "Pr=(ｲ)+(ﾛ)" '1999.11.1
            On Error Resume Next
            sngSumP1 = CSng(strPipe_1(4)) + CSng(strPipe_P1(5))
            On Error GoTo 0
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(sngSumP1, "0.00")
            intRow = intRow + 1

            ' 1999.11.1
            frmHinPQDuct.flexDuctCalc.Rows.Count = intRow

        End If


        'ラベル
        '===================================================================================
        frmHinPQDuct.lblQ1.Text = Format(sngQ0, "0.00")
        ' These labels pass the flow and total loss to DisplayPQPipeNew, which reads them back as
        ' the operating point.
        frmHinPQDuct.lblP1.Text = Format(sngSumP1, "0.00")

        On Error GoTo 0
        Exit Sub
ErrorHandle:
        ' ErrMsg decides the outcome. If it returns True, execution resumes after the failing
        ' statement. Otherwise the routine ends without finishing the grid or the labels.
        If ErrMsg(Err.Number, "CalcDuctPipe") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Alternative single-system loss, used when gintDuctPQ_S2030 is 1. It builds no hood term and
    ''' has no reference-flow scaling. The speed, the dynamic pressure and the duct loss come from
    ''' the Cal_Fusoku, Cal_Pv and Cal_AtuDu helpers. intMode has the same meaning as in
    ''' CalcDuctPipe.
    ''' </summary>
    Public Sub CalcDuctPipe_S(ByRef intMode As Short, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef sngP1 As Single)
        '-------------------------------------------------------------------------
        ' 機能           ：円型１次ダクトに接続するパイプ圧損計算（１系統のみ）
        ' int Mode       入力：0:計算のみ　　　　　　　　1:印刷付き
        ' intRASA        入力：0:室外機     1:室内機
        ' sngQ0          入力：風量
        ' sngP1          出力：１次ダクトの圧損
        '-------------------------------------------------------------------------
        Dim intListMode As Short

        Dim intCol As Short
        Dim intRow As Short
        Dim cntMst As System.Windows.Forms.Control

        Dim sngDL As Single '今回追加用
        Dim sngDM, sngAtu, sngFusoku, sngPv As Single
        Dim sngDb As Single
        Dim sngSumP1 As Single

        Dim strKeiu As String
        Dim strQ1 As String
        Dim strBN As String
        Dim strData As String

        Dim strPipe_0(7) As String
        Dim strPipe_1(6) As String
        Dim strPipe_P1(8) As String

        Dim sngPCalc() As Single

        Dim strHinban_P As String
        Dim strHinban_H As String

        strQ1 = ""

        On Error GoTo ErrorHandle
        '@@@20040230変更
        gcmdMst.CommandText = "select * from tbl_AirDensity WHERE Code='AirDensity'"
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
            '何もしない
        Else
            Do While (gdbRDMst.Read())
                sngAirDensity = gdbRDMst("Set_Value")
            Loop
        End If
        gdbRDMst.Close()

        'ダクト圧損の計算
        strKeiu = Trim(frmHinPQDuct.lblHinban.Text)
        strHinban_H = Trim(frmHinPQDuct.lblFDHinban.Text)

        sngAtu = CSngSafty(frmHinPQDuct.txtInput(0).Text)
        sngDM = CSngSafty(frmHinPQDuct.txtInput(1).Text)
        sngDL = CSngSafty(frmHinPQDuct.txtInput(2).Text)
        intCol = CIntSafty(frmHinPQDuct.txtInput(3).Text)

        ' Here intRASA always comes from SelectRASA and is returned through the ByRef parameter.
        ' No zeta lookup in this routine depends on it.
        intRASA = SelectRASA

        sngQ0 = sngQ0 / (1.0#)   '---2010.03.08 mod

        '---------------------------------------------------------
        'パイプ圧損の計算(パイプフードの圧損）

        strHinban_P = GetMainPN(strKeiu)
        gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN LIKE ?"
        SetMstParam(strHinban_P)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        If gdbRDMst.HasRows = False Then
            sngDb = 0
        Else
            Do While (gdbRDMst.Read())
                strData = gdbRDMst("Kokei").ToString
                sngDb = CSngSafty(strData) / 1000         '単位 mm → m
            Loop
        End If
        gdbRDMst.Close()

        On Error Resume Next
        ReDim sngPCalc(mciWORK_CNT - 1)
        '2010.03.18-------->
        strBN = ""
        If frmHinPQDuct.mstrDuctSyu <> "" Then
            strBN = GetDuctHinban(frmHinPQDuct.mstrDuctSyu, sngDb)
        End If
        '2010.03.18<--------


        strPipe_1(5) = strBN            'ダクト品番 20/4/12

        strPipe_1(0) = sngDL            'ダクト長さ
        strPipe_1(2) = sngDM            '曲りの圧力損失
        strPipe_1(1) = sngAtu           '摩擦係数
        strPipe_1(3) = intCol           'Δの数

        sngFusoku = 0
        sngPv = 0
        ' Flow and diameter give a speed. The speed gives the dynamic pressure. That pressure,
        ' together with λ, L, D, the bend count and ζB, gives the duct loss returned in sngP1.
        sngFusoku = Cal_Fusoku(sngQ0, sngDb)
        sngPv = Cal_Pv(sngFusoku)
        sngP1 = Cal_AtuDu(sngAtu, sngDL, sngDb, intCol, sngDM, sngPv)
        '2010.03.18-------->
        If intMode = -1 Then
            ' strPipe_1(4) keeps the displayed copy, passed through CsngMar2 except in mode -1.
            ' sngP1 itself stays unmodified for the caller.
            strPipe_1(4) = sngP1              'パイプ圧損
        Else
            strPipe_1(4) = CsngMar2(sngP1)              'パイプ圧損
        End If
        '2010.03.18<--------

        On Error GoTo 0

        ' Modes below 1 return with only sngP1 set. The grid and the labels are updated only in
        ' printing mode.
        If intMode < 1 Then Exit Sub '0:計算のみ

        cntMst = frmHinPQDuct.flexDuctCalc
        intRow = 0 ' 1999.11.1
        intCol = NS - 4
        '---------------------------------------------------------
        'カラムセット

        '★はじめ
        '-------------------------------------------------------
        intListMode = 1

        '---------------------------------------------------------
        '１次ダクト

        '1.1セット
        If intListMode = 1 Then


            ' Rows 0 to 5 of the grid show flow, diameter, dynamic pressure, length, λ and the
            ' loss. Row 6 is the total. This layout is shorter than the one in CalcDuctPipe, and
            ' the row count is not trimmed afterwards.
            frmHinPQDuct.flexDuctCalc.Item(intRow, 0) = "1次ダクト"
            frmHinPQDuct.flexDuctCalc.Item(intRow + 1, 0) = strPipe_1(5)

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(1)  風量 Ｑ     　 (m3/h)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(sngQ0), "0.00")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(2)  ダクト径 Ｄ　  (m)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(sngDb), "0.00")
            intRow = intRow + 1


            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(3)  動圧 Ｐｖ　(Pa)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(sngPv), "0.00")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(4)  ダクト長さ Ｌ　　  (m)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(sngDL), "0.0###")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "(5)  摩擦係数 λ"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(sngAtu), "0.000")
            intRow = intRow + 1

            frmHinPQDuct.flexDuctCalc.Item(intRow, 1) = "=[(5)×(4)/(2)]×(3)"
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(CSng(sngP1), "0.00")

            frmHinPQDuct.flexDuctCalc.Row = intRow '1999.11.1
            frmHinPQDuct.flexDuctCalc.Col = 0      '1999.11.1
            frmHinPQDuct.flexDuctCalc.Item(intRow, 0) = "(ｲ)"
            '------------------------
            intRow = intRow + 1
            frmHinPQDuct.flexDuctCalc.Row = intRow
            frmHinPQDuct.flexDuctCalc.Col = 1
            frmHinPQDuct.flexDuctCalc.Item(intRow, 0) = "Pr=(ｲ)" '1999.11.1
            On Error Resume Next
            sngSumP1 = CSng(strPipe_1(4)) + CSng(strPipe_P1(5))
            On Error GoTo 0
            frmHinPQDuct.flexDuctCalc.Item(intRow, intCol) = Format(sngSumP1, "0.00")
            intRow = intRow + 1

        End If


        'ラベル
        '===================================================================================
        frmHinPQDuct.lblQ1.Text = Format(sngQ0, "0.00")
        ' The labels are read later by DisplayPQPipeNew as the operating flow and pressure.
        frmHinPQDuct.lblP1.Text = Format(sngSumP1, "0.00")

        '-----------------------------------
        On Error GoTo 0
        Exit Sub
ErrorHandle:
        If ErrMsg(Err.Number, "CalcDuctPipe_S") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Loss for a main duct with a pipe hood feeding one or two branches, each made of a grille and
    ''' a branch duct. Each segment is computed with the same reference-pressure formulas as
    ''' CalcDuctPipe. The loss of the worse branch is added to the main-duct and hood loss. Printing
    ''' mode writes every segment into the fixed rows named by the DuctPipeMulti constants.
    ''' </summary>
    Public Sub CalcDuctPipeMulti(ByRef intMode As Short, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef sngP1 As Single)
        '-------------------------------------------------------------------------
        ' 機能           ：円型１次ダクトに接続するパイプ圧損計算（２系統まで）
        ' int Mode       入力：0:計算のみ　　　　　　　　1:印刷付き
        ' intRASA        入力：0:室外機     1:室内機
        ' sngQ0          入力：風量
        ' sngP1          出力：１次ダクトの圧損
        '-------------------------------------------------------------------------
        Dim intCol As Short
        Dim intRow As Short
        Dim cntMst As System.Windows.Forms.Control

        Dim sngDL(), sngDM(), sngAtu() As Single '今回追加用
        Dim intDelta() As Short
        Dim sngDb As Single
        Dim sngZetaP As Single
        Dim sngQ1 As Single
        Dim sngSumP1 As Single
        Dim sngSumP1out As Single
        Dim sngSumP1new1st, sngSumP1new2nd As Single

        Dim strKeiu As String
        Dim strBN As String
        Dim strData As String

        Dim strPipe_0(8) As String
        Dim strPipe_1(6) As String
        Dim strPipe_N0(8) As String
        Dim strPipe_N1(6) As String
        Dim strPipe_M0(7) As String
        Dim strPipe_M1(6) As String
        Dim strPipe_P1(8) As String

        Dim sngPCalc() As Single

        Dim strHinban_P As String
        Dim strHinban_H As String
        Dim strHinban_GR_0, strHinban_GR_1 As String

        Dim sngZeta0, sngZeta1 As Single

        On Error GoTo ErrorHandle
        '@@@20040230変更
        gcmdMst.CommandText = "select * from tbl_AirDensity WHERE Code='AirDensity'"
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
            '何もしない
        Else
            Do While (gdbRDMst.Read())
                sngAirDensity = gdbRDMst("Set_Value")
            Loop
        End If
        gdbRDMst.Close()

        'ダクト圧損の計算
        ReDim sngAtu(2), sngDM(2), sngDL(2), intDelta(2)
        strHinban_GR_0 = ""
        strHinban_GR_1 = ""
        strBN = ""

        strKeiu = Trim(frmHinPQDuctMulti.lblHinban.Text)
        strHinban_H = Trim(frmHinPQDuctMulti.lblFDHinban.Text)
        strHinban_GR_0 = Trim(frmHinPQDuctMulti.cboGril_0.Text)

        ' Array index 0 holds branch 1 (txtInput 0–3). Index 1 holds branch 2 (txtInput 4–7), read
        ' only when mintGrilleCnt is 2 and otherwise left at 0. Index 2 holds the main duct
        ' (txtInput 8–11).
        sngAtu(0) = CSngSafty(frmHinPQDuctMulti.txtInput(0).Text) '摩擦係数
        sngDM(0) = CSngSafty(frmHinPQDuctMulti.txtInput(1).Text) '曲りの圧力損失
        sngDL(0) = CSngSafty(frmHinPQDuctMulti.txtInput(2).Text) 'ダクト長
        intDelta(0) = CIntSafty(frmHinPQDuctMulti.txtInput(3).Text) 'Δの数
        If mintGrilleCnt = 2 Then
            strHinban_GR_1 = Trim(frmHinPQDuctMulti.cboGril_1.Text)
            sngAtu(1) = CSngSafty(frmHinPQDuctMulti.txtInput(4).Text) '摩擦係数
            sngDM(1) = CSngSafty(frmHinPQDuctMulti.txtInput(5).Text) '曲りの圧力損失
            sngDL(1) = CSngSafty(frmHinPQDuctMulti.txtInput(6).Text) 'ダクト長
            intDelta(1) = CIntSafty(frmHinPQDuctMulti.txtInput(7).Text) 'Δの数
        End If
        sngAtu(2) = CSngSafty(frmHinPQDuctMulti.txtInput(8).Text) '摩擦係数
        sngDM(2) = CSngSafty(frmHinPQDuctMulti.txtInput(9).Text) '曲りの圧力損失
        sngDL(2) = CSngSafty(frmHinPQDuctMulti.txtInput(10).Text) 'ダクト長
        intDelta(2) = CIntSafty(frmHinPQDuctMulti.txtInput(11).Text) 'Δの数
        '---->2010.03.08
        If IsPaipe_All_In(frmHinPQDuctMulti.mintKikiFlg_N) = 1 Then
            ' Same rule as in CalcDuctPipe, applied to the multi form. The resulting intRASA also
            ' chooses the zetaRA or zetaSA grille columns below.
            intRASA = 1
        Else
            If frmHinPQDuctMulti.mintKikiType = 13 Then
                intRASA = frmHinPQDuctMulti.mintMode
            ElseIf IsTen_In(frmHinPQDuctMulti.mintKikiFlg_N) = 1 Then
                intRASA = frmHinPQDuctMulti.mintMode
            Else
                intRASA = 0
            End If
        End If
        '<---2010.03.08

        'sngQ0 を mintGrilleCnt+1で割る
        sngQ1 = sngQ0 / (mintGrilleCnt + 1)
        '---------------------------------------------------------
        'パイプ圧損の計算(パイプフードの圧損）

        strHinban_P = GetMainPN(strKeiu)
        ' sngQ1, set just above, is the per-branch flow Q0/(mintGrilleCnt+1). For example, 150
        ' m³/h gives 50 each with two branches and 150 with none. The diameter read here is used
        ' for the main duct and for both branches.
        gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN LIKE ?"
        SetMstParam(strHinban_P)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        If gdbRDMst.HasRows = False Then
            sngDb = 0
        Else
            Do While (gdbRDMst.Read())
                strData = gdbRDMst("Kokei")
                sngDb = CSngSafty(strData) / 1000       '単位 mm → m
            Loop
        End If
        gdbRDMst.Close()


        '-----------------------------------------------------------
        'フード圧損計算
        gcmdMst.CommandText = "select * from tbl_Hood WHERE Hinban_H =?"
        ' The hood coefficient follows the same EA/OA choice as in the single-system routine. It
        ' is 0 when no hood row matches.
        SetMstParam(strHinban_H)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        If gdbRDMst.HasRows = False Then
            sngZetaP = 0
        Else
            Do While (gdbRDMst.Read())
                If intRASA = 0 Then
                    strData = gdbRDMst("zetaEA")
                    sngZetaP = CSngSafty(strData)
                Else
                    strData = gdbRDMst("zetaOA")
                    sngZetaP = CSngSafty(strData)
                End If
            Loop
        End If
        gdbRDMst.Close()
        ' A nonzero typed value overrides the hood coefficient when the B1 manual flag is set.
        If frmHinPQDuctMulti.mintZetaHandB1 = 1 Then
            If CSngSafty(frmHinPQDuctMulti.txtZeta.Text) = 0 Then

            Else
                sngZetaP = CSngSafty(frmHinPQDuctMulti.txtZeta.Text)
            End If

        End If

        '-----------------------------------------------------------
        'グリル圧損計算

        gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=? Order by duct,Hinban_GR,zetaRA,zetaSA,filter_Flg,Elbow_Flg"
        ' The coefficient for grille 1 is read from every matching row, and the last row in the
        ' ORDER BY sequence wins. When no row matches, sngZeta0 stays 0, so that branch gets no
        ' grille loss.
        SetMstParam(strHinban_GR_0)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        Do While (gdbRDMst.Read())
            '-------------------------------------------------------------
            '2001/8/14
            If intRASA = 0 Then
                sngZeta0 = gdbRDMst("zetaRA")
            Else
                sngZeta0 = gdbRDMst("zetaSA")
            End If
            '-------------------------------------------------------------
        Loop
        gdbRDMst.Close()
        ' The A1 manual flag lets a nonzero txtZetaA1 value replace the coefficient for grille 1.
        If frmHinPQDuctMulti.mintZetaHandA1 = 1 Then
            If CSngSafty(frmHinPQDuctMulti.txtZetaA1.Text) = 0 Then

            Else
                sngZeta0 = CSngSafty(frmHinPQDuctMulti.txtZetaA1.Text)
            End If

        End If
        ' The second grille is only looked up when there are two branches. The A2 override after
        ' this block is checked in every case, but its value only matters when branch 2 is
        ' computed.
        If mintGrilleCnt = 2 Then
            gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR=? Order by duct,Hinban_GR,zetaRA,zetaSA,filter_Flg,Elbow_Flg"
            SetMstParam(strHinban_GR_1)
            gdbRDMst = gcmdMst.ExecuteReader
            gcmdMst.Parameters.Clear()

            Do While (gdbRDMst.Read())
                '-------------------------------------------------------------
                '2001/8/14
                If intRASA = 0 Then
                    sngZeta1 = gdbRDMst("zetaRA")
                Else
                    sngZeta1 = gdbRDMst("zetaSA")
                End If
                '-------------------------------------------------------------
            Loop
            gdbRDMst.Close()
        End If
        If frmHinPQDuctMulti.mintZetaHandA2 = 1 Then
            If CSngSafty(frmHinPQDuctMulti.txtZetaA2.Text) = 0 Then

            Else
                sngZeta1 = CSngSafty(frmHinPQDuctMulti.txtZetaA2.Text)
            End If

        End If

        On Error Resume Next
        ReDim sngPCalc(mciWORK_CNT - 1)
        ' The main segment (M arrays) carries the full flow Q0. Its diameter, base flow and Pv
        ' feed both the main duct loss and the hood loss.
        strPipe_M0(6) = strKeiu          'パイプ型式
        strPipe_M0(0) = sngQ0            '風量Q
        strPipe_M0(1) = sngDb            'Dsize
        If intMode = -1 Then
            strPipe_M0(2) = SetBaseQ(CSng(strPipe_M0(1)))                         'BASE風量
        Else
            strPipe_M0(2) = CsngMar2(SetBaseQ(CSng(strPipe_M0(1))))               'BASE風量
        End If
        If intMode = -1 Then
            strPipe_M0(3) = 0.5 * sngAirDensity * CSng(strPipe_M0(2) / 3600 / (CSng(strPipe_M0(1) / 2) ^ 2 * PI)) ^ 2  '基準動圧
        Else
            ' Unlike CalcDuctPipe, Pv here is also passed through CsngMar2 outside mode -1, so
            ' printed and computed values can differ slightly between the two routines.
            strPipe_M0(3) = CsngMar2(0.5 * sngAirDensity * CSng(strPipe_M0(2) / 3600 / (CSng(strPipe_M0(1) / 2) ^ 2 * PI)) ^ 2)  '基準動圧
        End If
        strPipe_M0(5) = 0

        strBN = ""
        If frmHinPQDuctMulti.mstrDuctSyu_2 <> "" Then
            strBN = GetDuctHinban(frmHinPQDuctMulti.mstrDuctSyu_2, sngDb)
        End If
        strPipe_M1(5) = strBN            'ダクト品番
        strPipe_M1(0) = sngDL(2)            'ダクト長さ
        strPipe_M1(2) = sngDM(2)            '曲りの圧力損失
        strPipe_M1(1) = sngAtu(2)           '摩擦係数
        strPipe_M1(3) = intDelta(2)           'Δの数

        sngPCalc(6) = strPipe_M1(1)      '摩擦係数
        sngPCalc(3) = strPipe_M1(0)      'ダクト長さ
        sngPCalc(2) = strPipe_M0(1)      'Dsize
        sngPCalc(7) = strPipe_M1(2)      '曲りの圧力損失
        sngPCalc(8) = strPipe_M1(3)      'ΔNo
        sngPCalc(5) = strPipe_M0(3)      '基準動圧
        sngPCalc(1) = strPipe_M0(0)      '風量
        sngPCalc(4) = strPipe_M0(2)      'Qs


        If intMode = -1 Then
            strPipe_M1(4) = (sngPCalc(6) * sngPCalc(3) / sngPCalc(2) + sngPCalc(7) * sngPCalc(8)) * sngPCalc(5) * (sngPCalc(1) / sngPCalc(4)) ^ 2
        Else
            strPipe_M1(4) = CsngMar2((sngPCalc(6) * sngPCalc(3) / sngPCalc(2) + sngPCalc(7) * sngPCalc(8)) * sngPCalc(5) * (sngPCalc(1) / sngPCalc(4)) ^ 2)
        End If

        ' The hood sits on the main segment, so its loss is ζ·Pv·(Q0/Qs)² built from the M0
        ' values.
        strPipe_P1(6) = strHinban_H     'パイプフード
        strPipe_P1(4) = sngZetaP        'ζ
        strPipe_P1(1) = sngDb           'Dsize
        If intMode = -1 Then
            strPipe_P1(5) = CSng(strPipe_P1(4)) * CSng(strPipe_M0(3)) * (CSng(strPipe_M0(0)) / CSng(strPipe_M0(2))) ^ 2 '修正計算
        Else
            strPipe_P1(5) = CsngMar2(CSng(strPipe_P1(4)) * CSng(strPipe_M0(3)) * (CSng(strPipe_M0(0)) / CSng(strPipe_M0(2))) ^ 2)   '修正計算
        End If

        ' Branch 1 grille: the loss is ζ0·Pv·(sngQ1/Qs)². The branch uses the same diameter, and
        ' therefore the same Qs and Pv, as the main duct. Only the flow ratio differs.
        strPipe_0(6) = strHinban_GR_0
        strPipe_0(0) = sngQ1
        strPipe_0(1) = sngDb
        If intMode = -1 Then
            strPipe_0(2) = SetBaseQ(CSng(strPipe_0(1)))
            strPipe_0(3) = 0.5 * sngAirDensity * CSng(strPipe_0(2) / 3600 / (CSng(strPipe_0(1) / 2) ^ 2 * PI)) ^ 2
        Else
            strPipe_0(2) = CsngMar2(SetBaseQ(CSng(strPipe_0(1))))
            strPipe_0(3) = CsngMar2(0.5 * sngAirDensity * CSng(strPipe_0(2) / 3600 / (CSng(strPipe_0(1) / 2) ^ 2 * PI)) ^ 2)
        End If
        strPipe_0(4) = sngZeta0
        strPipe_0(1) = sngDb
        If intMode = -1 Then
            strPipe_0(5) = CSng(strPipe_0(4)) * CSng(strPipe_0(3)) * (CSng(strPipe_0(0)) / CSng(strPipe_0(2))) ^ 2
        Else
            strPipe_0(5) = CsngMar2(CSng(strPipe_0(4)) * CSng(strPipe_0(3)) * (CSng(strPipe_0(0)) / CSng(strPipe_0(2))) ^ 2)
        End If


        strBN = ""
        If frmHinPQDuctMulti.mstrDuctSyu_0 <> "" Then
            strBN = GetDuctHinban(frmHinPQDuctMulti.mstrDuctSyu_0, sngDb)
        End If
        ' The branch 1 duct reuses the duct formula with the branch inputs at index 0 and the
        ' branch flow from strPipe_0.
        strPipe_1(5) = strBN            'ダクト品番
        strPipe_1(0) = sngDL(0)            'ダクト長さ
        strPipe_1(2) = sngDM(0)            '曲りの圧力損失
        strPipe_1(1) = sngAtu(0)           '摩擦係数
        strPipe_1(3) = intDelta(0)           'Δの数

        sngPCalc(6) = strPipe_1(1)      '摩擦係数
        sngPCalc(3) = strPipe_1(0)      'ダクト長さ
        sngPCalc(2) = strPipe_0(1)      'Dsize
        sngPCalc(7) = strPipe_1(2)      '曲りの圧力損失
        sngPCalc(8) = strPipe_1(3)      'ΔNo
        sngPCalc(5) = strPipe_0(3)      '基準動圧
        sngPCalc(1) = strPipe_0(0)      '風量
        sngPCalc(4) = strPipe_0(2)      'Qs


        If intMode = -1 Then
            strPipe_1(4) = (sngPCalc(6) * sngPCalc(3) / sngPCalc(2) + sngPCalc(7) * sngPCalc(8)) * sngPCalc(5) * (sngPCalc(1) / sngPCalc(4)) ^ 2
        Else
            strPipe_1(4) = CsngMar2((sngPCalc(6) * sngPCalc(3) / sngPCalc(2) + sngPCalc(7) * sngPCalc(8)) * sngPCalc(5) * (sngPCalc(1) / sngPCalc(4)) ^ 2)
        End If

        '=============================
        If mintGrilleCnt = 2 Then
            ' Branch 2 mirrors branch 1 with index 1 inputs and grille 2. Its base flow is taken
            ' from strPipe_0(1), which holds the same diameter. No duct product number is looked
            ' up for this branch.
            strPipe_N0(6) = strHinban_GR_1
            strPipe_N0(0) = sngQ1
            strPipe_N0(1) = sngDb
            If intMode = -1 Then
                strPipe_N0(2) = SetBaseQ(CSng(strPipe_0(1)))
                strPipe_N0(3) = 0.5 * sngAirDensity * CSng(strPipe_N0(2) / 3600 / (CSng(strPipe_N0(1) / 2) ^ 2 * PI)) ^ 2
            Else
                strPipe_N0(2) = CsngMar2(SetBaseQ(CSng(strPipe_0(1))))
                strPipe_N0(3) = CsngMar2(0.5 * sngAirDensity * CSng(strPipe_N0(2) / 3600 / (CSng(strPipe_N0(1) / 2) ^ 2 * PI)) ^ 2)
            End If
            strPipe_N0(4) = sngZeta1
            strPipe_N0(1) = sngDb
            If intMode = -1 Then
                strPipe_N0(5) = CSng(strPipe_N0(4)) * CSng(strPipe_N0(3)) * (CSng(strPipe_N0(0)) / CSng(strPipe_N0(2))) ^ 2
            Else
                strPipe_N0(5) = CsngMar2(CSng(strPipe_N0(4)) * CSng(strPipe_N0(3)) * (CSng(strPipe_N0(0)) / CSng(strPipe_N0(2))) ^ 2)
            End If
            strPipe_N1(5) = ""
            strPipe_N1(0) = sngDL(1)           'ダクト長さ
            strPipe_N1(2) = sngDM(1)           '曲りの圧力損失
            strPipe_N1(1) = sngAtu(1)         '摩擦係数
            strPipe_N1(3) = intDelta(1)         'Δの数

            sngPCalc(6) = strPipe_N1(1)     '摩擦係数
            sngPCalc(3) = strPipe_N1(0)     'ダクト長さ
            sngPCalc(2) = strPipe_N0(1)     'Dsize
            sngPCalc(7) = strPipe_N1(2)     '曲りの圧力損失
            sngPCalc(8) = strPipe_N1(3)     'ΔNo
            sngPCalc(5) = strPipe_N0(3)     '基準動圧
            sngPCalc(1) = strPipe_N0(0)     '風量
            sngPCalc(4) = strPipe_N0(2)     'Qs


            If intMode = -1 Then
                strPipe_N1(4) = (sngPCalc(6) * sngPCalc(3) / sngPCalc(2) + sngPCalc(7) * sngPCalc(8)) * sngPCalc(5) * (sngPCalc(1) / sngPCalc(4)) ^ 2
            Else
                strPipe_N1(4) = CsngMar2((sngPCalc(6) * sngPCalc(3) / sngPCalc(2) + sngPCalc(7) * sngPCalc(8)) * sngPCalc(5) * (sngPCalc(1) / sngPCalc(4)) ^ 2)
            End If

        End If
        '=============================

        '==============================================================================
        '2012.03.16
        sngSumP1 = 0
        ' The three subtotals are branch 1 (duct plus grille), branch 2 (0 when there is one
        ' branch) and main duct plus hood.
        sngSumP1out = 0

        sngSumP1 = CSng(strPipe_1(4)) + CSng(strPipe_0(5))
        If mintGrilleCnt = 2 Then
            sngSumP1out = CSng(strPipe_N1(4)) + CSng(strPipe_N0(5))
        End If
        sngSumP1new1st = CSng(strPipe_M1(4)) + CSng(strPipe_P1(5))

        ' This sum of all three is replaced at once by the maximum rule below, so only the larger
        ' branch counts.
        sngP1 = sngSumP1 + sngSumP1out + sngSumP1new1st

        ' Only the larger branch is added to the main duct and hood. With branch 1 at 4.0 Pa,
        ' branch 2 at 5.5 Pa and main plus hood at 3.0 Pa, the result is 8.5 Pa. A tie picks
        ' branch 1.
        If sngSumP1 >= sngSumP1out Then 'ペアダクトの最大値を使用
            sngP1 = sngSumP1 + sngSumP1new1st
        Else
            sngP1 = sngSumP1out + sngSumP1new1st
        End If

        '---

        On Error GoTo 0

        ' In modes below 1 the computed sngP1 is returned and the grid is left as it was.
        If intMode < 1 Then Exit Sub '0:計算のみ

        cntMst = frmHinPQDuct.flexDuctCalc

        intRow = 0 ' 1999.11.1
        ' Column 4 holds branch 1 and the main segment. Column 5 holds branch 2.
        intCol = 4
        '---------------------------------------------------------
        'カラムセット

        '★はじめ
        '-------------------------------------------------------
        '---------------------------------------------------------
        '１次ダクト

        '1.1セット1
        frmHinPQDuctMulti.flexDuctCalc.Item(3, intCol + 2) = Format(CSng(strPipe_0(0)), "0.00")
        ' Rows 3–8 take the branch 1 grille values. The branch flow is also copied to column 6 of
        ' row 3.
        frmHinPQDuctMulti.flexDuctCalc.Item(3, intCol) = Format(CSng(strPipe_0(0)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(4, intCol) = Format(CSng(strPipe_0(1)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(5, intCol) = Format(CSng(strPipe_0(2)), "0")
        frmHinPQDuctMulti.flexDuctCalc.Item(6, intCol) = Format(CSng(strPipe_0(3)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(7, intCol) = Format(CSng(strPipe_0(4)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(8, intCol) = Format(CSng(strPipe_0(5)), "0.00")


        ' Row 10, column 0 shows the branch duct product number. Rows 9–17 hold the branch 1 duct
        ' values.
        frmHinPQDuctMulti.flexDuctCalc.Item(10, 0) = strPipe_1(5)
        frmHinPQDuctMulti.flexDuctCalc.Item(9, intCol) = Format(CSng(strPipe_0(0)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(10, intCol) = Format(CSng(strPipe_0(2)), "0")
        frmHinPQDuctMulti.flexDuctCalc.Item(11, intCol) = Format(CSng(strPipe_0(1)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(12, intCol) = Format(CSng(strPipe_0(3)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(13, intCol) = Format(CSng(strPipe_1(0)), "0.0###")
        frmHinPQDuctMulti.flexDuctCalc.Item(14, intCol) = Format(CSng(strPipe_1(1)), "0.000")
        frmHinPQDuctMulti.flexDuctCalc.Item(15, intCol) = Format(CSng(strPipe_1(2)), "0.000")
        frmHinPQDuctMulti.flexDuctCalc.Item(16, intCol) = Format(CSng(strPipe_1(3)), "0")
        frmHinPQDuctMulti.flexDuctCalc.Item(17, intCol) = Format(CSng(strPipe_1(4)), "0.00")
        If mintGrilleCnt = 2 Then

            intCol = 5
            frmHinPQDuctMulti.flexDuctCalc.Item(3, intCol) = Format(CSng(strPipe_N0(0)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(4, intCol) = Format(CSng(strPipe_N0(1)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(5, intCol) = Format(CSng(strPipe_N0(2)), "0")
            frmHinPQDuctMulti.flexDuctCalc.Item(6, intCol) = Format(CSng(strPipe_N0(3)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(7, intCol) = Format(CSng(strPipe_N0(4)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(8, intCol) = Format(CSng(strPipe_N0(5)), "0.00")


            ' Branch 2 writes the branch 1 duct number into row 10 again, because its own duct
            ' number is left empty.
            frmHinPQDuctMulti.flexDuctCalc.Item(10, 0) = strPipe_1(5)
            frmHinPQDuctMulti.flexDuctCalc.Item(9, intCol) = Format(CSng(strPipe_N0(0)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(10, intCol) = Format(CSng(strPipe_N0(2)), "0")
            frmHinPQDuctMulti.flexDuctCalc.Item(11, intCol) = Format(CSng(strPipe_N0(1)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(12, intCol) = Format(CSng(strPipe_N0(3)), "0.00")
            frmHinPQDuctMulti.flexDuctCalc.Item(13, intCol) = Format(CSng(strPipe_N1(0)), "0.0###")
            frmHinPQDuctMulti.flexDuctCalc.Item(14, intCol) = Format(CSng(strPipe_N1(1)), "0.000")
            frmHinPQDuctMulti.flexDuctCalc.Item(15, intCol) = Format(CSng(strPipe_N1(2)), "0.000")
            frmHinPQDuctMulti.flexDuctCalc.Item(16, intCol) = Format(CSng(strPipe_N1(3)), "0")
            frmHinPQDuctMulti.flexDuctCalc.Item(17, intCol) = Format(CSng(strPipe_N1(4)), "0.00")
        End If

        intCol = 4
        '2.0セット

        frmHinPQDuctMulti.flexDuctCalc.Item(20, 0) = strPipe_M1(5)

        ' Rows 19–27 show the main duct, with its product number in row 20, column 0.
        frmHinPQDuctMulti.flexDuctCalc.Item(19, intCol) = Format(CSng(strPipe_M0(0)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(20, intCol) = Format(CSng(strPipe_M0(2)), "0")
        frmHinPQDuctMulti.flexDuctCalc.Item(21, intCol) = Format(CSng(strPipe_M0(1)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(22, intCol) = Format(CSng(strPipe_M0(3)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(23, intCol) = Format(CSng(strPipe_M1(0)), "0.0###")
        frmHinPQDuctMulti.flexDuctCalc.Item(24, intCol) = Format(CSng(strPipe_M1(1)), "0.000")
        frmHinPQDuctMulti.flexDuctCalc.Item(25, intCol) = Format(CSng(strPipe_M1(2)), "0.000")
        frmHinPQDuctMulti.flexDuctCalc.Item(26, intCol) = Format(CSng(strPipe_M1(3)), "0")
        frmHinPQDuctMulti.flexDuctCalc.Item(27, intCol) = Format(CSng(strPipe_M1(4)), "0.00")

        '2.1セット
        frmHinPQDuctMulti.flexDuctCalc.Item(29, 0) = strPipe_P1(6)
        ' Rows 28–33 show the hood, with the hood product number in row 29, column 0.
        frmHinPQDuctMulti.flexDuctCalc.Item(28, intCol) = Format(CSng(strPipe_M0(0)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(29, intCol) = Format(CSng(strPipe_M0(1)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(30, intCol) = Format(CSng(strPipe_M0(2)), "0")
        frmHinPQDuctMulti.flexDuctCalc.Item(31, intCol) = Format(CSng(strPipe_M0(3)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(32, intCol) = Format(CSng(strPipe_P1(4)), "0.00")
        frmHinPQDuctMulti.flexDuctCalc.Item(33, intCol) = Format(CSng(strPipe_P1(5)), "0.00")
        '----------------------------------------
        'パイプフード圧損


        On Error Resume Next
        ' The subtotals are recomputed from the stored strings, so the printed total follows the
        ' same values shown in the grid.
        sngSumP1 = CSng(strPipe_1(4)) + CSng(strPipe_0(5))
        If mintGrilleCnt = 2 Then
            sngSumP1out = CSng(strPipe_N1(4)) + CSng(strPipe_N0(5))
        End If
        sngSumP1new2nd = CSng(strPipe_M1(4)) + CSng(strPipe_P1(5))
        On Error GoTo 0

        ' Row 1 marks the branch whose loss was used. Row 4, column 0 shows that branch's grille
        ' number.
        If sngSumP1 >= sngSumP1out Then 'ペアダクトの最大値を使用
            sngSumP1new2nd = sngSumP1 + sngSumP1new2nd
            frmHinPQDuctMulti.flexDuctCalc.Item(1, 4) = "▼最大"
            frmHinPQDuctMulti.flexDuctCalc.Item(1, 5) = ""
            frmHinPQDuctMulti.flexDuctCalc.Item(4, 0) = strPipe_0(6)
        Else
            sngSumP1new2nd = sngSumP1out + sngSumP1new2nd
            frmHinPQDuctMulti.flexDuctCalc.Item(1, 4) = ""
            frmHinPQDuctMulti.flexDuctCalc.Item(1, 5) = "▼最大"
            frmHinPQDuctMulti.flexDuctCalc.Item(4, 0) = strPipe_N0(6)
        End If



        frmHinPQDuctMulti.flexDuctCalc.Item(34, intCol) = Format(CSng(sngSumP1new2nd), "0.00")

        ' In printing mode sngP1 is set again from the printed total. The label values feed
        ' DisplayPQPipeNew.
        sngP1 = sngSumP1new2nd
        frmHinPQDuctMulti.lblQ1.Text = Format(CSng(sngQ0), "0.00")
        frmHinPQDuctMulti.lblP1.Text = Format(sngSumP1new2nd, "0.00")
        ' Row 2 shows the room names for the two branch columns.
        frmHinPQDuctMulti.flexDuctCalc.Item(2, 4) = frmHinPQDuctMulti.txtRoom_0.Text
        frmHinPQDuctMulti.flexDuctCalc.Item(2, 5) = frmHinPQDuctMulti.txtRoom_1.Text
        On Error GoTo 0
        Exit Sub

ErrorHandle:
        If ErrMsg(Err.Number, "CalcDuctPipeMulti") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Sub
    ''' <summary>
    ''' Looks up the duct product number for a duct kind and a diameter in metres. The plan group
    ''' chooses which auto-product database connection is used, and that database gives the name of
    ''' the flag column. The duct table is then searched on that flag. When nothing is found, the
    ''' result falls back to GetHinban_P.
    ''' </summary>
    Public Function GetDuctHinban(ByVal strSyuCode As String, ByVal sngDuctSize As Single) As String
        Dim strRefHinban As String
        Dim strDuctSet As String
        strRefHinban = ""
        strDuctSet = ""
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            ' Only the first group row by RecNo is used. Its DuctFlg text is placed into the next
            ' query as a column name.
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=1 AND SetFlg<>2 ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            Do While (gdbRDMstHinAuto.Read())
                strDuctSet = gdbRDMstHinAuto("DuctFlg").ToString
                Exit Do
            Loop
            gdbRDMstHinAuto.Close()
            ' The diameter is converted back to mm for the Code match. For example, 0.1 m becomes
            ' Code=100.
            gcmdMst.CommandText = "select * from tblDuctHin WHERE Syu=? AND Code=" & sngDuctSize * 1000 & " AND " & strDuctSet & "=1 Order by Syu,Code"
        Else
            ' Other plan groups use the other connection and filter on their own group number. The
            ' duct query built afterwards is the same.
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & L_W.PlanGroupNo & " AND SetFlg<>2 ORDER BY RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            Do While (gdbRDMstHinAuto.Read())
                strDuctSet = gdbRDMstHinAuto("DuctFlg").ToString
                Exit Do
            Loop
            gdbRDMstHinAuto.Close()
            gcmdMst.CommandText = "select * from tblDuctHin WHERE Syu=? AND Code=" & sngDuctSize * 1000 & " AND " & strDuctSet & "=1 Order by Syu,Code"
        End If
        SetMstParam(strSyuCode)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        If gdbRDMst.HasRows = False Then
        Else
            ' Only the first matching duct row supplies the product number.
            Do While (gdbRDMst.Read())
                strRefHinban = gdbRDMst("Hinban").ToString
                Exit Do
            Loop
        End If

        gdbRDMst.Close()

        ' An empty result falls back to GetHinban_P for the duct kind, so callers get a product
        ' number whenever that helper has one.
        If strRefHinban = "" Then strRefHinban = GetHinban_P(strSyuCode)


        GetDuctHinban = strRefHinban
    End Function
    '********************************************************************
    Public Sub DisplayPQPipeNew(ByVal strHinban As String)
        ' Redraws the P-Q chart for a product. It loads the fan curve points through
        ' SetPQPointPipe and passes the operating flow and loss from lblQ1 and lblP1 to
        ' DisplayPQPipeSpline. It then re-runs the form's calc handler for the selected notch. The
        ' CalcDuct routines must therefore have filled the labels in printing mode first.
        Dim strMainPN As String
        Dim intRASA As Short
        Dim intCalcP As Short

        Dim sngQt As Single 'ダイアログP使用のため追加

        ' Both filters are cleared whatever the RA/SA selection is.
        intRASA = SelectRASA

        gstrFilter1 = ""
        gstrFilter2 = ""
        If SelectRASA = 1 Then
            gstrFilter1 = ""
            gstrFilter2 = ""
        End If

        ' strMainPN keys the P-Q point lookup. The product number passed on to the spline is
        ' replaced by the GetMainPN_D form.
        strMainPN = GetMainPN(strHinban)

        strHinban = GetMainPN_D(strHinban)


        Call SetPQPointPipe(strMainPN)
        If mintPQDuctMode = 3 Then
            ' gintCalcTei is 0 when the flow label is zero or unparsable, and 1 otherwise. The
            ' spline routine reads it.
            If CSngSafty(frmHinPQDuctMulti.lblQ1.Text) = 0 Then gintCalcTei = 0 Else gintCalcTei = 1
            intCalcP = 1
            sngQt = CSngSafty(frmHinPQDuctMulti.lblQ1.Text)
            Call DisplayPQPipeSpline(intCalcP, Trim(strHinban), intRASA, sngQt, CSngSafty(frmHinPQDuctMulti.lblP1.Text)) 'NO2000
        Else
            If CSngSafty(frmHinPQDuct.lblQ1.Text) = 0 Then gintCalcTei = 0 Else gintCalcTei = 1
            intCalcP = 1
            sngQt = CSngSafty(frmHinPQDuct.lblQ1.Text)
            Call DisplayPQPipeSpline(intCalcP, Trim(strHinban), intRASA, sngQt, CSngSafty(frmHinPQDuct.lblP1.Text)) 'NO2000
        End If
        ' SelectNoti is 1-based. A value of 0 is raised to 1, so the first notch button is clicked
        ' when nothing was chosen.
        If SelectNoti = 0 Then SelectNoti = 1
        If mintPQDuctMode = 3 Then
            ' The click handler is called directly with the button of the selected notch as
            ' sender.
            frmHinPQDuctMulti.cmdCalc_Click(frmHinPQDuctMulti.cmdNoti(SelectNoti - 1), New System.EventArgs())
        Else
            frmHinPQDuct.cmdCalc_Click(frmHinPQDuct.cmdNoti(SelectNoti - 1), New System.EventArgs())
        End If

    End Sub
    ''' <summary>
    ''' Loads the fan P-Q rows for a product, air direction, grille count and frequency into
    ''' frmMain.flexPQPoint. The grid columns are rebuilt from the query's field names and every
    ''' record becomes one grid row.
    ''' </summary>
    Public Sub SetPQPointPipe(ByVal strHinban As String)
        Dim Row As System.Windows.Forms.DataGridViewRow
        Dim intCol As Integer
        Dim intReturn As Short
        Dim intReturn2 As Short
        Dim intGrille As Short
        intGrille = 0

        Dim row0 As Short
        Dim col0 As Short
        Dim strHinban_P As String
        strHinban_P = strHinban
        Dim strFilterSAEA As String
        Dim notch As String

        ' EA is used for direction 0 and SA otherwise. The LIKE filter below also matches longer
        ' codes that start with these letters.
        If SelectRASA = 0 Then
            strFilterSAEA = "EA"
        Else
            strFilterSAEA = "SA"
        End If
        ' The product number used for the P-Q table is the GetMainPN_D form. The body table is
        ' keyed by GetMainPN of the original value.
        strHinban = GetMainPN_D(strHinban) '---2009.10.23 mod
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE " & "MainPN=?"
        SetMstParam(GetMainPN(strHinban_P))
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        ' The grille count comes from the body row, and the last row wins. When the grille value
        ' is 999, RA_Max is used instead. With no row the count stays 0.
        Do While (gdbRDMst.Read())
            notch = gdbRDMst("grille").ToString()
            intGrille = CIntSafty(notch)
            If intGrille = 999 Then
                notch = gdbRDMst("RA_Max").ToString()
                intGrille = CIntSafty(notch)
            End If
        Loop
        gdbRDMst.Close()

        intReturn = 0
        intReturn2 = 0
        ' In the EA direction the code probes whether EAT and EAA rows exist. Only the EAA check
        ' changes the filter.
        If SelectRASA = 0 Then '
            gcmdMst.CommandText = "select * from tbl_fan_pq WHERE " & "PN=? AND SAEA='EAT' AND Hz=" & L_W.Hz
            SetMstParam(strHinban)
            gdbRDMst = gcmdMst.ExecuteReader
            gcmdMst.Parameters.Clear()
            If gdbRDMst.HasRows Then
                intReturn = 1
            End If
            gdbRDMst.Close()

            gcmdMst.CommandText = "select * from tbl_fan_pq WHERE " & "PN=? AND SAEA='EAA' AND Hz=" & L_W.Hz
            SetMstParam(strHinban)
            gdbRDMst = gcmdMst.ExecuteReader
            gcmdMst.Parameters.Clear()
            If gdbRDMst.HasRows Then
                intReturn2 = 1
            End If
            gdbRDMst.Close()
            If intReturn2 = 1 Then
                ' The selector is the constant 2, so whenever EAA rows exist the filter becomes
                ' EAB.
                Select Case 2
                    Case 1
                        strFilterSAEA = "EAA"
                    Case 2
                        strFilterSAEA = "EAB"
                    Case Else
                        strFilterSAEA = "EA"
                End Select
            End If
        End If

        ' Product number, direction prefix, grille count and the current frequency must all match.
        ' Rows are ordered by notch so the chart gets them in notch order.
        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE " & "PN=? AND SAEA LIKE '" & strFilterSAEA & "%' AND " & "grille=" & intGrille & " AND Hz=" & L_W.Hz
        gcmdMst.CommandText = gcmdMst.CommandText & " Order by PN,notch"
        SetMstParam(strHinban)
        gdbRDMst = gcmdMst.ExecuteReader 'SELECT文を実行し、DataReaderオブジェクトを作成
        gcmdMst.Parameters.Clear()
        If gdbRDMst.HasRows = False Then
            frmMain.flexPQPoint.ColumnCount = 0
            frmMain.flexPQPoint.Rows.Clear()
        Else
            frmMain.flexPQPoint.ColumnCount = 0
            frmMain.flexPQPoint.Rows.Clear()
            '2010.07.14-------->
            For intCol = 0 To gdbRDMst.FieldCount - 1
                ' The grid is rebuilt from scratch. There is one column per field, headed with the
                ' field name.
                frmMain.flexPQPoint.Columns.Add("Column" + (intCol + 1).ToString, gdbRDMst.GetName(intCol))
            Next intCol
            Row = frmMain.flexPQPoint.Rows.Item(0)
            '<--------2010.07.14
            row0 = 1
            col0 = 0
            ' col0 counts grid rows, because Item takes the column first and the row second. Each
            ' record fills one new row.
            Do While gdbRDMst.Read()
                '2010.07.14-------->
                frmMain.flexPQPoint.Rows.Add()
                row0 = 0
                For intCol = 0 To gdbRDMst.FieldCount - 1
                    frmMain.flexPQPoint.Item(intCol, col0).Value = gdbRDMst(intCol).ToString
                Next
                '<--------2010.07.14
                col0 = col0 + 1
            Loop

        End If
        gdbRDMst.Close()
        ' At 60 Hz with no rows found, the query is repeated without the frequency filter and with
        ' an exact direction match instead of the prefix match.
        If L_W.Hz = 60 Then
            If frmMain.flexPQPoint.Rows.Count = 0 Then
                gcmdMst.CommandText = "select * from tbl_fan_pq WHERE " & "PN=? AND SAEA='" & strFilterSAEA & "' AND " & "grille=" & intGrille & " Order by PN,notch"
                SetMstParam(strHinban)
                gdbRDMst = gcmdMst.ExecuteReader 'SELECT文を実行し、DataReaderオブジェクトを作成
                gcmdMst.Parameters.Clear()
                If gdbRDMst.HasRows = False Then
                    frmMain.flexPQPoint.ColumnCount = 0
                    frmMain.flexPQPoint.Rows.Clear()
                Else
                    frmMain.flexPQPoint.ColumnCount = 0
                    frmMain.flexPQPoint.Rows.Clear()
                    '2010.07.14-------->
                    For intCol = 0 To gdbRDMst.FieldCount - 1
                        frmMain.flexPQPoint.Columns.Add("Column" + (intCol + 1).ToString, gdbRDMst.GetName(intCol))
                    Next intCol
                    Row = frmMain.flexPQPoint.Rows.Item(0)
                    '<--------2010.07.14
                    row0 = 1
                    col0 = 0
                    Do While gdbRDMst.Read()
                        '2010.07.14-------->
                        frmMain.flexPQPoint.Rows.Add()
                        row0 = 0
                        For intCol = 0 To gdbRDMst.FieldCount - 1
                            frmMain.flexPQPoint.Item(intCol, col0).Value = gdbRDMst(intCol).ToString
                        Next
                        '<--------2010.07.14
                        col0 = col0 + 1
                    Loop

                End If
                gdbRDMst.Close()
            End If
        End If
    End Sub
    '********************************************************************
    Public Sub DisplayPrePQ_NonDuct(ByVal strHinban As String, ByRef intGrille As Short)
        ' Prepares the notch controls of the active duct form. It reads the grille count, notch
        ' count and notch type of the product, and enables the RA and SA buttons only when P-Q
        ' data exists for them. It builds the notch buttons, highlights the last used one and
        ' disables notches missing from the on/off list. intGrille is returned to the caller and
        ' stored in the grid Tag.
        Dim notch1 As Short
        Dim notchtype As Short
        Dim notchmax As Short
        Dim notchmin As Short
        Dim intNo As Short
        Dim ref_sel As String
        Dim intBtnNo As Short

        Dim strHinban_P As String
        Dim strHinban_Type_H As String

        strHinban_P = GetMainPN(strHinban)

        strHinban_Type_H = GetMainPN_D(strHinban)

        intGrille = 0 '2010.11.25


        gcmdMst.CommandText = "select * from tbl_Hontai WHERE " & "MainPN=? Order by MainPN"
        SetMstParam(strHinban_P)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        ' Only the first body row is used. With no row, the grille count and both notch values
        ' stay 0.
        Do While (gdbRDMst.Read())
            intGrille = gdbRDMst("grille")
            notch1 = gdbRDMst("notch")
            notchtype = gdbRDMst("notchtype")
            Exit Do
        Loop
        gdbRDMst.Close()

        ' The previously chosen notch button index comes from mintLH: element 0 for direction 0,
        ' element 1 otherwise.
        If mintPQDuctMode = 3 Then
            frmHinPQDuctMulti.flexDuctCalc.Tag = intGrille

            If SelectRASA = 0 Then
                intBtnNo = frmHinPQDuctMulti.mintLH(0)
            Else
                intBtnNo = frmHinPQDuctMulti.mintLH(1)
            End If
        Else
            frmHinPQDuct.flexDuctCalc.Tag = intGrille

            If SelectRASA = 0 Then
                intBtnNo = frmHinPQDuct.mintLH(0)
            Else
                intBtnNo = frmHinPQDuct.mintLH(1)
            End If
        End If

        ' The RA button is enabled when any EA-prefixed P-Q row exists for the product. When it is
        ' disabled, its back colour is reset to the default.
        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE " & "PN=? AND SAEA LIKE 'EA%' Order by PN"
        SetMstParam(strHinban_Type_H)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        If gdbRDMst.HasRows = False Then
            If mintPQDuctMode = 3 Then
                frmHinPQDuctMulti.cmdRA.Enabled = False
                If frmHinPQDuctMulti.cmdRA.BackColor <> Control.DefaultBackColor Then frmHinPQDuctMulti.cmdRA.BackColor = Control.DefaultBackColor '.SystemColors.Control
            Else
                frmHinPQDuct.cmdRA.Enabled = False
                If frmHinPQDuct.cmdRA.BackColor <> Control.DefaultBackColor Then frmHinPQDuct.cmdRA.BackColor = Control.DefaultBackColor '.SystemColors.Control
            End If
        Else
            If mintPQDuctMode = 3 Then
                frmHinPQDuctMulti.cmdRA.Enabled = True
            Else
                frmHinPQDuct.cmdRA.Enabled = True
            End If
        End If
        gdbRDMst.Close()

        ' The SA button needs rows with exactly SA as the direction.
        gcmdMst.CommandText = "select * from tbl_fan_pq WHERE " & "PN=? AND SAEA='SA' Order by PN"
        SetMstParam(strHinban_Type_H)
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()

        If gdbRDMst.HasRows = False Then
            If mintPQDuctMode = 3 Then
                frmHinPQDuctMulti.cmdSA.Enabled = False
                If frmHinPQDuctMulti.cmdSA.BackColor <> Control.DefaultBackColor Then frmHinPQDuctMulti.cmdSA.BackColor = Control.DefaultBackColor '.SystemColors.Control
            Else
                frmHinPQDuct.cmdSA.Enabled = False
                If frmHinPQDuct.cmdSA.BackColor <> Control.DefaultBackColor Then frmHinPQDuct.cmdSA.BackColor = Control.DefaultBackColor '.SystemColors.Control
            End If
        Else
            If mintPQDuctMode = 3 Then
                frmHinPQDuctMulti.cmdSA.Enabled = True
            Else
                frmHinPQDuct.cmdSA.Enabled = True
            End If
        End If
        gdbRDMst.Close()
        ' Both values are still 0 at this point. The notch column therefore becomes notchmin and
        ' the notch type becomes notchmax.
        If notchmax = 0 And notchmin = 0 Then
            notchmin = notch1
            notchmax = notchtype
        End If
        If mintPQDuctMode = 3 Then
            frmHinPQDuctMulti.picPQ.Tag = notchmin
        Else
            frmHinPQDuct.picPQ.Tag = notchmin
        End If
        If mintPQDuctMode = 3 Then
            frmHinPQDuctMulti.cboNotch.Items.Clear()
            Call SetNotch(notchmax, frmHinPQDuctMulti.cboNotch)

            ' Button captions are copied from the combo items that SetNotch produced from
            ' notchmax. The button whose index equals the stored choice is highlighted, and
            ' SelectNoti is set to that index plus one.
            For notch1 = 0 To frmHinPQDuctMulti.cboNotch.Items.Count - 1
                frmHinPQDuctMulti.cmdNoti(notch1).Text = frmHinPQDuctMulti.cboNotch.Items(notch1).ToString
                frmHinPQDuctMulti.cmdNoti(notch1).Visible = True
                frmHinPQDuctMulti.cmdNoti(notch1).Enabled = True
                If notch1 = intBtnNo Then
                    frmHinPQDuctMulti.cmdNoti(notch1).BackColor = Color.LightSalmon
                    SelectNoti = notch1 + 1
                Else
                    frmHinPQDuctMulti.cmdNoti(notch1).BackColor = Control.DefaultBackColor
                End If
            Next notch1
            ' A single-notch product with an empty first caption gets the no-strong/weak label.
            If notchmin = 1 And frmHinPQDuctMulti.cmdNoti(0).Text = "" Then
                frmHinPQDuctMulti.cmdNoti(0).Text = "強弱なし"
            End If

            ' Buttons from index notchmin to 9 are hidden, so only the first notchmin buttons stay
            ' visible. For example, notchmin 3 leaves buttons 0 to 2. cmdNoti must have at least
            ' 10 elements.
            For notch1 = notchmin To 9

                frmHinPQDuctMulti.cmdNoti(notch1).Visible = False
            Next notch1
        Else
            frmHinPQDuct.cboNotch.Items.Clear()
            Call SetNotch(notchmax, frmHinPQDuct.cboNotch)

            For notch1 = 0 To frmHinPQDuct.cboNotch.Items.Count - 1
                frmHinPQDuct.cmdNoti(notch1).Text = frmHinPQDuct.cboNotch.Items(notch1).ToString
                frmHinPQDuct.cmdNoti(notch1).Visible = True
                frmHinPQDuct.cmdNoti(notch1).Enabled = True
                If notch1 = intBtnNo Then
                    frmHinPQDuct.cmdNoti(notch1).BackColor = Color.LightSalmon
                    SelectNoti = notch1 + 1
                Else
                    frmHinPQDuct.cmdNoti(notch1).BackColor = Control.DefaultBackColor
                End If
            Next notch1
            If notchmin = 1 And frmHinPQDuct.cmdNoti(0).Text = "" Then
                frmHinPQDuct.cmdNoti(0).Text = "強弱なし"
            End If

            For notch1 = notchmin To 9

                frmHinPQDuct.cmdNoti(notch1).Visible = False
            Next notch1
        End If
        Dim notchNo As Short

        notchNo = 0
        If mintPQDuctMode = 3 Then
            frmHinPQDuctMulti.lstNotchOnOff.Items.Clear()
            ' When the on/off list has entries, each visible button is first disabled and then
            ' re-enabled if its 1-based notch number is in the list. The inner loop stops at the
            ' first larger number, so the list must be in ascending order. For example, entries 1
            ' and 3 enable buttons 0 and 2 and leave button 1 disabled.
            Call SetNotchOnOff(strHinban, 0, frmHinPQDuctMulti.lstNotchOnOff)

            If frmHinPQDuctMulti.lstNotchOnOff.Items.Count > 0 Then
                For intNo = 0 To 9
                    If frmHinPQDuctMulti.cmdNoti(intNo).Visible = False Then Exit For
                    frmHinPQDuctMulti.cmdNoti(intNo).Enabled = False
                    For notch1 = 0 To frmHinPQDuctMulti.lstNotchOnOff.Items.Count - 1
                        ref_sel = frmHinPQDuctMulti.lstNotchOnOff.Items(notch1).ToString
                        notchNo = CIntSafty(ref_sel) - 1
                        If notchNo > intNo Then
                            Exit For
                        ElseIf notchNo = intNo Then
                            frmHinPQDuctMulti.cmdNoti(intNo).Enabled = True
                            Exit For
                        End If
                    Next notch1
                Next intNo
            End If
            ' The P-Q picture is hidden when the product has no notch count.
            If notchmin = 0 Then
                frmHinPQDuctMulti.picPQ.Visible = False
            Else
                frmHinPQDuctMulti.picPQ.Visible = True
            End If
        Else
            frmHinPQDuct.lstNotchOnOff.Items.Clear()
            Call SetNotchOnOff(strHinban, 0, frmHinPQDuct.lstNotchOnOff)

            ' Same notch on/off handling as above, applied to the single-system form.
            If frmHinPQDuct.lstNotchOnOff.Items.Count > 0 Then
                For intNo = 0 To 9
                    If frmHinPQDuct.cmdNoti(intNo).Visible = False Then Exit For
                    frmHinPQDuct.cmdNoti(intNo).Enabled = False
                    For notch1 = 0 To frmHinPQDuct.lstNotchOnOff.Items.Count - 1
                        ref_sel = frmHinPQDuct.lstNotchOnOff.Items(notch1).ToString
                        notchNo = CIntSafty(ref_sel) - 1  '99.04.30再検討
                        If notchNo > intNo Then
                            Exit For
                        ElseIf notchNo = intNo Then
                            frmHinPQDuct.cmdNoti(intNo).Enabled = True
                            Exit For
                        End If
                    Next notch1
                Next intNo
            End If
            If notchmin = 0 Then
                frmHinPQDuct.picPQ.Visible = False
            Else
                frmHinPQDuct.picPQ.Visible = True
            End If
        End If
    End Sub

    '******************************************************************************
    Public Sub Gril_Set(ByRef cboGril As System.Windows.Forms.ComboBox, ByVal intDuct As Short, ByVal intRASA As Short)
        '--------------------------------------------------------------------------
        'Gril_Set
        '
        ' 機能   ：グリルの品番を表示する
        ' 入力   ：cboGril
        ' 出力   ：なし
        '--------------------------------------------------------------------------

        Dim i, j As Short
        ' Fills the grille combo with distinct grille numbers for one duct value, skipping rows
        ' whose coefficient for the current direction is 999. The shape and usage filters are
        ' fixed.
        Dim strRefHinban As String
        i = 0
        j = 0
        strRefHinban = ""


        'コンボボックスのクリア
        cboGril.Items.Clear()

        ' zetaRA is checked for direction 0 and zetaSA otherwise, matching the columns
        ' CalcDuctPipeMulti reads.
        gcmdMst.CommandText = "select * from tbl_grille_V"
        If intRASA = 0 Then
            gcmdMst.CommandText = gcmdMst.CommandText & " WHERE zetaRA<>999"
        Else
            gcmdMst.CommandText = gcmdMst.CommandText & " WHERE zetaSA<>999"
        End If
        ' The duct value is concatenated into the SQL as a number.
        gcmdMst.CommandText = gcmdMst.CommandText & " AND duct=" & intDuct
        gcmdMst.CommandText = gcmdMst.CommandText & " AND shape=2"  '固定４个
        gcmdMst.CommandText = gcmdMst.CommandText & " AND youto_Tenjo=1"    '固定
        gcmdMst.CommandText = gcmdMst.CommandText & " Order by duct,Hinban_GR"
        gdbRDMst = gcmdMst.ExecuteReader 'SELECT文を実行し、DataReaderオブジェクトを作成

        Do While (gdbRDMst.Read())
            '------------------------------------------------------------

            If strRefHinban <> gdbRDMst("Hinban_GR").ToString Then

                ' Rows are ordered by duct and then grille number, so equal numbers arrive next to
                ' each other. Comparing with the previous number is therefore enough to add each
                ' one once.
                cboGril.Items.Add(gdbRDMst("Hinban_GR").ToString)

                strRefHinban = gdbRDMst("Hinban_GR").ToString
            End If

            '------------------------------------------------------------
        Loop
        gdbRDMst.Close()

    End Sub

    ''' <summary>
    ''' Replaces any existing parameters with one positional parameter. Nothing becomes an empty
    ''' string, so a query with a missing key matches an empty key rather than failing on a null
    ''' parameter. Callers still clear the parameters after ExecuteReader.
    ''' </summary>
    Private Sub SetMstParam(ByVal strValue As String)
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("?", If(strValue, ""))
    End Sub

    ''' <summary>
    ''' The members are numbered 0 to 6 in the same order as the slots of the strPipe_0, strPipe_M0
    ''' and strPipe_N0 arrays used above, where slot 4 holds the grille or hood coefficient.
    ''' </summary>
    Public Enum BuzaiCode
        bQ0
        bDsize
        bQs
        bPv
        bMas0
        bPr
        bHinban
    End Enum

    ''' <summary>
    ''' The first six members are numbered 0 to 5 in the same order as the strPipe_1, strPipe_M1 and
    ''' strPipe_N1 slots: length, λ, ζB, count, loss and product number.
    ''' </summary>
    Public Enum DuctCode
        dDlen
        dMas
        dMas0
        dDpos
        dPr
        dHinban
        dMasSyu
    End Enum

    ''' <summary>
    ''' Column indices 0 to 12 start at Floor. No routine in this module uses them.
    ''' </summary>
    Public Enum DuctKisyuTextMatrixIndex
        mcintDuctKisyuIdx_Floor
        mcintDuctKisyuIdx_ProductNo
        mcintDuctKisyuIdx_A1
        mcintDuctKisyuIdx_A2
        mcintDuctKisyuIdx_RAQ1
        mcintDuctKisyuIdx_RAP1
        mcintDuctKisyuIdx_SAQ1
        mcintDuctKisyuIdx_SAP1
        mcintDuctKisyuIdx_SA
        mcintDuctKisyuIdx_effectk
        mcintDuctKisyuIdx_GroupNo
        mcintDuctKisyuIdx_NotiType
        mcintDuctKisyuIdx_PlanNo
    End Enum

End Module
