' Computes a resistance value for one column of the flexRA grid, reading a block of rows that
' starts at intRow and looking up master tables through the shared gcmdMst and gcmd commands.
' Control first passes several early exits: a hand-entered total, a T1 column, a zero Kaku, or a
' branch code with no table. It then picks the supply/return side and the in/out side, chooses a T
' or Y table, and derives a ratio from this block's flow and a neighbouring block's flow. That
' ratio selects a tabulated value, and T1 rows with code 2 or 4 add a reducer zeta. Each reader is
' read at most to its first matching row and closed before the next query, and Option Strict Off
' lets grid cells be assigned and compared to numbers and strings implicitly.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb

Partial Module basSetDuctSheet

    ''' <summary>
    ''' ダクト抵抗値を取得（従来）
    ''' </summary>
    Public Function GetBuzaiMasT(ByVal intRow As Short, _
                                ByVal intCol As Short, _
                                ByVal intHontaiPos As Short) As Single
        Dim intLoop As Short
        Dim row As Short
        Dim DuctRoot As Short
        Dim intlpos As Short
        Dim Ductex0 As Short
        Dim intH As Short
        Dim MYpos As Short
        Dim flgPos As Short
        Dim Ductex1 As Short
        Dim flgs As Short
        Dim n As Short
        Dim TYpos As Short
        Dim intFC As Short
        Dim intOUT As Short
        Dim intInOut As Short

        Dim Temp() As Single       '風量ラベル別にマスタ取得した各値の配列
        Dim arDuct() As Single     'マスター取得した各ダクト口径，風量の配列

        Dim readDuct As Single     'マスターから読みとったダクト口径
        Dim readDuct1 As Single    'マスターから読みとったDuct1
        Dim readDuct2 As Single    'マスターから読みとったDuct2
        Dim Kaku As Single
        Dim varIN As Single

        Dim dblNyuryokuEnd As Decimal          '各部材/主管抵抗
        Dim dblNyuryokuEnd2 As Decimal

        Dim dblTotal As Decimal
        Dim dblIn As Decimal
        Dim dblOut As Decimal
        Dim dblDuctBuzai As Decimal   '部材/主管抵抗
        Dim dblOutCalc As Decimal
        Dim dblInCalc As Decimal

        Dim TempDuct As Single     '検索するダクト口径の比較用
        Dim sngZetaRA As Single
        Dim sngZetaSA As Single

        Dim strW As String
        Dim strT As String
        Dim strLRD As String
        Dim strTable As String
        Dim strR As String

        Dim intP1 As Short
        Dim intCol3 As Short
        Dim intFlg1 As Short
        Dim Temp1() As String

        ' Holds the return value; every path assigns it before Return, and it starts at 0.
        Dim zzzGetBuzaiMas As Single

        ' Reset working values; intH stays 0 when tbl_branchY_V has no match, which later reaches
        ' the Case Else exit and returns 0.
        dblNyuryokuEnd = 0
        intH = 0
        readDuct = 0
        readDuct1 = 0
        readDuct2 = 0
        strT = ""
        ' DuctRoot is fixed at 2 and is concatenated into the branch query as the connect value.
        DuctRoot = 2
        strLRD = ""
        Kaku = 0
        varIN = 0
        Ductex1 = 0
        Ductex0 = 0
        intInOut = 0
        zzzGetBuzaiMas = 0

        '風量ラベル（山留め表記）
        strW = frmMain.flexRA.Item(intRow + 0, intCol)
        ' Block rows are relative to intRow: +0 is the label used as the master key, +1 is matched
        ' against field 6 of tblZukeiD, +2 is the T1/T2 kind, +3 is Kaku and +11 is a hand-entered
        ' total.
        strT = frmMain.flexRA.Item(intRow + 2, intCol)

        ' When gintTYMasFix is 1 the grid already holds the value, so row intRow+11 is returned
        ' with no master lookup.
        If gintTYMasFix = 1 Then
            '管末が手入力の場合のRA抵抗計
            zzzGetBuzaiMas = CSngSafty(frmMain.flexRA.Item(intRow + 11, intCol))
        Else
            ' Row 2 of the column tags added ducts, and a column tagged T1 there contributes 0.
            strLRD = frmMain.flexRA.Item(2, intCol)

            If strLRD = "T1" Then
                '追加ダクトの場合
                zzzGetBuzaiMas = 0
            Else

                'ダクト口径取得

                Kaku = CSngSafty(frmMain.flexRA.Item(intRow + 3, intCol))    'Ｄカ行

                ' With Kaku at 0 there is no flow to split, so the result is 0.
                If Kaku = 0 Then
                    zzzGetBuzaiMas = 0
                Else
                    'SA,RA区分
                    If intRow < intHontaiPos Then

                        ' Rows above intHontaiPos take Ductex0 equal to SelectRASA, and rows at or
                        ' below it take the opposite; for example, SelectRASA 1 on a row below the
                        ' body gives Ductex0 0. Ductex1 records only the side (0 above, 1 at or
                        ' below) and later sets the search direction for varIN.
                        If SelectRASA = 0 Then
                            'sa
                            Ductex0 = 0
                        Else
                            ''ra
                            Ductex0 = 1
                        End If
                        Ductex1 = 0
                    Else
                        If SelectRASA = 0 Then
                            'sa
                            Ductex0 = 1
                        Else
                            ''ra
                            Ductex0 = 0
                        End If

                        Ductex1 = 1
                    End If

                    'IN,OUT区分
                    If strT = "T1" Then
                        ' T1 rows take the main-pipe case (intInOut 0); every other value, blank
                        ' included, takes the branch case.
                        intInOut = 0
                    Else
                        intInOut = 1
                    End If

                    sngZetaSA = 0
                    sngZetaRA = 0

                    ' Only the first row for this label with connect = 2 is used; OleDb binds the
                    ' ? placeholder by position, so the parameter name has no effect.
                    gcmdMst.CommandText = "select * from tbl_branchY_V " & _
                                          "WHERE PN_branchY=? " & _
                                          "AND connect=" & DuctRoot & _
                                          " Order by PN_branchY"
                    gcmdMst.Parameters.Clear()
                    gcmdMst.Parameters.AddWithValue("@PN_branchY", If(strW, ""))
                    gdbRDMst = gcmdMst.ExecuteReader
                    ' Clearing after execution leaves gcmdMst with no parameters for the later
                    ' reducer query, which binds none of its own.
                    gcmdMst.Parameters.Clear()

                    ' The loop exits after one Read, so it acts as an If on the first row; with no
                    ' row, all six values keep their defaults.
                    Do While gdbRDMst.Read
                        strR = gdbRDMst("Code").ToString
                        intH = CIntSafty(strR)

                        strR = gdbRDMst("Duct").ToString
                        readDuct = CSngSafty(strR)

                        strR = gdbRDMst("Duct1").ToString
                        readDuct1 = CSngSafty(strR)

                        strR = gdbRDMst("Duct2").ToString
                        readDuct2 = CSngSafty(strR)

                        strR = gdbRDMst("zetaSA").ToString
                        sngZetaSA = CSngSafty(strR)

                        strR = gdbRDMst("zetaRA").ToString
                        sngZetaRA = CSngSafty(strR)

                        Exit Do
                    Loop
                    gdbRDMst.Close()

                    ' Code 1 marks a T/Y branch that may be a terminal fitting, which is decided
                    ' from tblZukeiD before any table lookup.
                    If intH = 1 Then
                        'Ｔ・Ｙ分岐
                        intP1 = 0
                        intFlg1 = 0

                        intP1 = frmMain.flexRA.Item(intRow + 1, intCol)
                        ReDim Temp1(-1)
                        gcmd.CommandText = "select * from tblZukeiD WHERE ZumenType = 0"

                        gdbRD = gcmd.ExecuteReader
                        Do While gdbRD.Read
                            ' Each Strings value is split on commas; a record matches when field 1
                            ' is "T" and field 6 equals intP1. Field 12, if present, is the
                            ' terminal flag, so records with 12 or fewer fields count as not
                            ' terminal, and the first match ends the scan.
                            intCol3 = SplitStringByDelimiter(CStr(gdbRD("Strings")), Temp1, ",")
                            If intCol3 > 1 Then
                                If Temp1(1) = "T" Then
                                    If Temp1(6) = intP1 Then
                                        If intCol3 <= 12 Then
                                            intFlg1 = 0
                                        Else
                                            intFlg1 = CIntSafty(Temp1(12))
                                        End If
                                        Exit Do
                                    End If
                                End If
                            End If
                        Loop
                        gdbRD.Close()

                        ' For a terminal fitting the branch row's zeta is the whole result:
                        ' Ductex0 1 returns zetaSA and any other value returns zetaRA, skipping
                        ' every table below.
                        If intFlg1 = 1 Then
                            'Ｔ・Ｙ継手の末端の場合
                            Select Case Ductex0
                                Case 1
                                    '１．ＲＡ
                                    dblNyuryokuEnd = sngZetaSA

                                Case Else
                                    '２．ＳＡ
                                    dblNyuryokuEnd = sngZetaRA
                            End Select
                            zzzGetBuzaiMas = CSng(dblNyuryokuEnd)
                            Return zzzGetBuzaiMas
                        End If
                    End If

                    ' flgs selects the ratio formula below: 0 divides two Cal_Fusoku results, 1
                    ' divides dblOut by dblIn, and 2 divides dblOut by dblTotal.
                    strTable = ""
                    flgs = 0

                    'flg,0:Ｔ左右分岐分岐　1:T分流　2:Y左右分岐 3:Y分流

                    Select Case intH - 1

                        ' intH 1 or 2 selects the T tables and 3 or 4 the Y tables; any other
                        ' code, including 0 from a missing branch row, returns 0.
                        Case 0, 1

                            '仮設表のＴ字継手の部材抵抗を取得（輸送用換気）

                            Select Case Ductex0
                                ' Ductex0 chooses Split (1) or Join (other) tables and intInOut
                                ' chooses Main (0) or Sub (1); for T fittings flgs depends only on
                                ' Ductex0.
                                Case 1  'Ｔ・Ｌ継ぎ手ＲＡ

                                    If intInOut = 0 Then
                                        'Ｔ左右分流本管（ＳＡ，ＲＡ）
                                        strTable = "tbl_T_Split_Main"
                                        flgs = 0
                                    Else
                                        'Ｔ左右分流枝管（ＳＡ，ＲＡ）
                                        strTable = "tbl_T_Split_Sub"
                                        flgs = 0
                                    End If

                                Case Else  'Ｔ・L継ぎ手ＳＡ

                                    If intInOut = 0 Then
                                        'Ｔ左右集合本管（ＳＡ，ＲＡ）
                                        strTable = "tbl_T_Join_Main"
                                        flgs = 2
                                    Else
                                        'Ｔ左右集合枝管（ＳＡ，ＲＡ）
                                        strTable = "tbl_T_Join_Sub"
                                        flgs = 2
                                    End If

                            End Select

                        Case 2, 3

                            '仮設表のＹ字継手の部材抵抗を取得（輸送用換気）

                            Select Case Ductex0

                                Case 1  'Ｙフローパネル継ぎ手ＲＡ

                                    ' The Y split Sub table is the only choice giving flgs 1, and
                                    ' so the only case the intFC shortcut below can affect.
                                    If intInOut = 0 Then
                                        'Ｙ分流本管（ＳＡ，ＲＡ）
                                        strTable = "tbl_Y_Split_Main"
                                        flgs = 0
                                    Else
                                        'Ｙ分流枝管（ＳＡ，ＲＡ）
                                        strTable = "tbl_Y_Split_Sub"
                                        flgs = 1
                                    End If

                                Case Else  'Ｙフローパネル継ぎ手ＳＡ

                                    If intInOut = 0 Then
                                        'Ｙ集合本管（ＳＡ，ＲＡ）
                                        strTable = "tbl_Y_Join_Main"
                                        flgs = 2
                                    Else
                                        'Ｙ集合枝管（ＳＡ，ＲＡ）
                                        strTable = "tbl_Y_Join_Sub"
                                        flgs = 2
                                    End If

                            End Select

                        Case Else
                            zzzGetBuzaiMas = 0
                            Return zzzGetBuzaiMas

                    End Select

                    '取り付け方向（正面，側面）
                    intlpos = 0
                    n = 0

                    ' The direction comes from column 22 (SelectRASA 0) or column 23 of the
                    ' currently selected flexSystem2 row, and gintDuctToatu 1 forces it to 1.
                    If SelectRASA = 0 Then
                        intlpos = CShort(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 22))
                    Else
                        intlpos = CShort(frmMain.flexSystem2.Item(frmMain.flexSystem2.Row, 23))
                    End If

                    If gintDuctToatu = 1 Then
                        intlpos = 1
                    End If

                    ' Cases 1 and 0 run the same search; any other intlpos leaves varIN at 0.
                    Select Case intlpos
                        Case 1
                            '正面外形寸法
                            If Ductex1 = 0 Then

                                'IN - OUT

                                n = intRow - 1
                                ' Walk upward from the row above this block, stopping at row 2,
                                ' for the nearest row whose column 1 is "R" and whose next row is
                                ' non-zero in this column; the cell three rows below that "R" row
                                ' becomes varIN. With no match, varIN stays 0.
                                Do While n >= 2

                                    If frmMain.flexRA.Item(n, 1) = "R" Then
                                        If CIntSafty(frmMain.flexRA.Item(n + 1, intCol)) <> 0 Then

                                            varIN = CSngSafty(frmMain.flexRA.Item(n + 3, intCol))
                                            Exit Do
                                        End If
                                    End If

                                    n = n - 1

                                Loop

                            Else

                                'OUT - IN

                                For n = intRow + 1 To frmMain.flexRA.Rows.Count - 1

                                    ' Rows at or below the body search downward instead, using the
                                    ' same "R" and non-zero test.
                                    If frmMain.flexRA.Item(n, 1) = "R" Then
                                        If CIntSafty(frmMain.flexRA.Item(n + 1, intCol)) <> 0 Then

                                            varIN = CSngSafty(frmMain.flexRA.Item(n + 3, intCol))
                                            Exit For

                                        End If
                                    End If

                                Next

                            End If
                        Case 0
                            '側面外形寸法

                            If Ductex1 = 0 Then

                                'IN - OUT

                                n = intRow - 1
                                Do While n >= 2

                                    If frmMain.flexRA.Item(n, 1) = "R" Then
                                        If CIntSafty(frmMain.flexRA.Item(n + 1, intCol)) <> 0 Then

                                            varIN = CSngSafty(frmMain.flexRA.Item(n + 3, intCol))
                                            Exit Do
                                        End If
                                    End If

                                    n = n - 1

                                Loop

                            Else

                                'OUT - IN

                                For n = intRow + 1 To frmMain.flexRA.Rows.Count - 1

                                    If frmMain.flexRA.Item(n, 1) = "R" Then
                                        If CIntSafty(frmMain.flexRA.Item(n + 1, intCol)) <> 0 Then

                                            varIN = CSngSafty(frmMain.flexRA.Item(n + 3, intCol))
                                            Exit For

                                        End If
                                    End If
                                Next

                            End If
                    End Select

                    dblTotal = 0
                    dblOut = 0
                    dblIn = 0
                    dblInCalc = 0
                    dblOutCalc = 0
                    dblDuctBuzai = 0

                    ' dblTotal is this block's flow, and varIN splits it into two sides: for
                    ' example, Kaku 100 and varIN 30 give In 30 and Out 70 when intInOut is 0, and
                    ' In 70 and Out 30 otherwise.
                    dblTotal = CDec(Kaku)

                    If intInOut = 0 Then
                        '本管ＳＡ，枝管ＲＡ	※分岐継手（分流：枝管RA）
                        '本管ＲＡ		※集合継手（集合：枝管RA）
                        dblIn = CDec(varIN)
                        dblOut = CDec(dblTotal - varIN)
                    Else
                        '枝管ＳＡ，本管ＲＡ	※分岐継手（分流：分流直後の管のＳＡ）
                        '枝管ＲＡ，本管ＳＡ	※集合継手（集合：集合直後の管のＳＡ）
                        dblIn = CDec(dblTotal - varIN)
                        dblOut = CDec(varIN)

                        ' Only the branch case rounds a small In to two decimals, so a remainder
                        ' such as 0.004 becomes 0 and sets intFC below; larger values stay
                        ' unrounded.
                        If dblIn < 0.01 Then
                            dblIn = CSngSafty(Format(dblIn, "0.00"))
                        End If
                    End If


                    Select Case flgs

                        ' Divides the Cal_Fusoku result for dblOut on Duct2 by the one for
                        ' dblTotal on Duct, rounding each to two decimals before dividing and
                        ' rounding the quotient too; a zero denominator gives ratio 0.
                        Case 0

                            '補足の計算
                            dblOutCalc = Cal_Fusoku(dblTotal, readDuct / 1000) '分岐点での風量
                            dblInCalc = Cal_Fusoku(dblOut, readDuct2 / 1000) '分岐後の風量

                            dblOutCalc = CSngSafty(Format(dblOutCalc, "0.00"))

                            dblInCalc = CSngSafty(Format(dblInCalc, "0.00"))


                            '分岐率
                            If dblOutCalc <> 0 Then
                                dblDuctBuzai = dblInCalc / dblOutCalc

                                dblDuctBuzai = CSngSafty(Format(dblDuctBuzai, "0.00"))
                            Else
                                dblDuctBuzai = 0
                            End If

                        ' Out over In, with both rounded first; for example, Out 30 and In 70 give
                        ' 0.42857, stored as 0.43.
                        Case 1  '集合

                            dblOut = CSngSafty(Format(dblOut, "0.00"))

                            dblIn = CSngSafty(Format(dblIn, "0.00"))

                            If dblIn <> 0 Then
                                dblDuctBuzai = dblOut / dblIn

                                dblDuctBuzai = CSngSafty(Format(dblDuctBuzai, "0.00"))
                            Else
                                dblDuctBuzai = 0
                            End If

                        ' Out over Total; for example, Total 100 and varIN 30 with intInOut 0 give
                        ' 70 / 100 = 0.70.
                        Case 2  '分流

                            dblOut = CSngSafty(Format(dblOut, "0.00"))

                            dblTotal = CSngSafty(Format(dblTotal, "0.00"))

                            If dblTotal <> 0 Then
                                dblDuctBuzai = dblOut / dblTotal

                                dblDuctBuzai = CSngSafty(Format(dblDuctBuzai, "0.00"))
                            Else
                                dblDuctBuzai = 0
                            End If

                    End Select

                    '集合継手又は分流継手特有の問題　2J1-2C

                    intFC = 0
                    ' intFC flags a fitting whose In side carries no flow; it changes the result
                    ' only when flgs is 1.
                    If (strT = "T2") And (dblIn = 0) Then
                        intFC = 1
                    End If
                    If (strT = "T1") And (dblIn = 0) Then
                        intFC = 1
                    End If

                    flgPos = 0
                    ' Both arrays have 21 slots (indexes 0 to 20), zeroed so that columns never
                    ' filled read as 0.
                    ReDim arDuct(20)
                    ReDim Temp(20)

                    intOUT = 0
                    intLoop = 0
                    TYpos = 0
                    MYpos = 0
                    row = 0

                    For intLoop = 0 To 20
                        arDuct(intLoop) = 0
                        Temp(intLoop) = 0
                    Next

                    ' strTable is one of the eight names set above, because every other path has
                    ' already returned.
                    gcmdMst.CommandText = "select * from " & strTable & _
                                          " WHERE MainPN=?" & _
                                          " Order by MainPN"
                    gcmdMst.Parameters.Clear()
                    gcmdMst.Parameters.AddWithValue("@MainPN", If(strW, ""))
                    gdbRDMst = gcmdMst.ExecuteReader
                    gcmdMst.Parameters.Clear()

                    ' Column headers define the ratio axis. Bookkeeping columns are skipped, flg
                    ' marks where values start (the next column) and KikiFlg_1 where they end (the
                    ' previous column). Every other header is read as a number divided by 10, so a
                    ' column named 5 gives 0.5. arDuct(k) pairs with Temp(k) only when those
                    ' numeric columns are exactly the ones between flg and KikiFlg_1.
                    intOUT = gdbRDMst.FieldCount

                    For intLoop = 0 To intOUT - 1
                        strR = gdbRDMst.GetName(intLoop)
                        If strR = "MainPN" OrElse strR = "KikiFlg_2" OrElse strR = "KikiFlg_3" OrElse strR = "KikiFlg_N" Then
                            'MainPN,KikiFlg_2,KikiFlg_3,KikiFlg_N
                        ElseIf strR = "flg" Then
                            'flg
                            TYpos = intLoop + 1          '風量取得開始位置
                        ElseIf strR = "KikiFlg_1" Then
                            'KikiFlg_1
                            MYpos = intLoop - 1          '風量取得終了位置
                        Else
                            arDuct(row) = CSngSafty(gdbRDMst.GetName(intLoop)) / 10     'ダクト取得(cm変換)
                            row = row + 1
                        End If

                    Next

                    ' Only the first matching row is read: its flg becomes flgPos, its value
                    ' columns fill Temp, and row ends as the count copied. With no row, Temp stays
                    ' zero and row keeps the header count.
                    Do While gdbRDMst.Read
                        strR = gdbRDMst("flg").ToString
                        flgPos = CIntSafty(strR)

                        row = 0

                        For intLoop = TYpos To MYpos
                            Temp(row) = CSngSafty(gdbRDMst(intLoop).ToString)
                            row = row + 1
                        Next

                        Exit Do
                    Loop
                    gdbRDMst.Close()

                    TempDuct = 0

                    ' With no In flow on a flgs 1 fitting, a T2 row takes the last tabulated value
                    ' and any other kind takes 0 instead of a ratio lookup.
                    If intFC = 1 And flgs = 1 Then
                        Select Case strT
                            Case "T2"
                                dblNyuryokuEnd = Temp(row - 1)

                            Case Else
                                dblNyuryokuEnd = 0
                        End Select

                    Else

                        'ダクト許容速度から細いダクトを選定
                        For intLoop = 0 To row - 1
                            ' Headers are scanned in order, assuming they ascend. An exact match
                            ' takes its value and stops, smaller headers keep updating the
                            ' candidate, and the first larger header stops the scan, taking the
                            ' previous column when flgPos is 1 and that column otherwise. For
                            ' example, headers 0.2, 0.4, 0.6 with ratio 0.5 give Temp(1) for
                            ' flgPos 1 and Temp(2) otherwise; a ratio past the last header keeps
                            ' the last value.
                            TempDuct = arDuct(intLoop)
                            If TempDuct = CSng(dblDuctBuzai) Then
                                dblNyuryokuEnd = Temp(intLoop)
                                Exit For
                            End If
                            If TempDuct <= CSng(dblDuctBuzai) Then
                                '選定の結果，同念径数値の場合　仮設表より選定
                                dblNyuryokuEnd = Temp(intLoop)
                            Else
                                '選定の結果，大きいダクトの場合　仮設表より選定
                                If flgPos = 1 Then
                                    dblNyuryokuEnd = Temp(intLoop - 1) '１段小さいものを選定
                                Else
                                    dblNyuryokuEnd = Temp(intLoop)
                                End If
                                Exit For
                            End If
                        Next

                    End If

                    dblNyuryokuEnd2 = 0
                    ' For T1 rows with code 2 or 4 (intH - 2 of 0 or 2), a reducer zeta matching
                    ' the branch row's Duct and Duct1 is added: Ductex0 0 picks zetaSA, 1 picks
                    ' zetaRA, and no match adds 0.
                    If strT = "T1" Then

                        Select Case intH - 2

                            Case 0, 2
                                '仮設機器表ダクト形状の形状を取得（輸送用換気） zeta

                                strTable = "tbl_T_Plus_Reducer"

                                ' The two numbers are concatenated into the SQL text with no
                                ' parameters bound, relying on the Clear done after the previous
                                ' gcmdMst query.
                                gcmdMst.CommandText = "select * from " & strTable & _
                                                      " WHERE duct=" & readDuct & _
                                                      " AND duct1=" & readDuct1 & _
                                                      " Order by duct,duct1"
                                gdbRDMst = gcmdMst.ExecuteReader

                                Do While gdbRDMst.Read

                                    Select Case Ductex0
                                        Case 0
                                            strR = gdbRDMst("zetaSA").ToString
                                            dblNyuryokuEnd2 = CSngSafty(strR)
                                        Case 1
                                            strR = gdbRDMst("zetaRA").ToString
                                            dblNyuryokuEnd2 = CSngSafty(strR)
                                    End Select
                                    Exit Do
                                Loop
                                gdbRDMst.Close()

                        End Select
                    End If

                    ' The result is the tabulated value plus any reducer zeta, converted to
                    ' Single.
                    zzzGetBuzaiMas = CSng(dblNyuryokuEnd + dblNyuryokuEnd2)

                End If
            End If
        End If

        Return zzzGetBuzaiMas

    End Function


End Module
