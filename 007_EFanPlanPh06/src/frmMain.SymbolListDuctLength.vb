' Builds the symbol list grid and measures duct lengths and bends from the drawn shapes for
' frmMain. SetSymbolList reads tblHinDisplayList into flexSymbol as a two-level tree. It calls
' DoGroup to mark each header or symbol row as a node and style it, maps column 2 to images, and
' finally loads the IAQ settings from tblHinGroupName_ACHRate. GetDuctLength splits a
' comma-separated key and sums the lengths of the mcolZukeis shapes that carry the same point
' number. It then adjusts that total with getDuctMethod, a name lookup in flexSystem, the floor
' values in flexPoint and msngDuctLenB. GetDuctCurve uses the same shapes and key layout to count
' bends, so mcolZukeis must be filled before either function is called.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "係数"

#End Region
#Region "グローバル変数"

#End Region

#Region "初期処理"
    ''' <summary>
    ''' Fills flexSymbol from the database for the plan group in mintSelectPlanGroupNo. Row 0 is a
    ''' fixed title row; then each change of Node adds a level-0 header row carrying NodeName,
    ''' followed by one level-1 row per symbol. Rows are appended by raising Rows.Count one at a
    ''' time, so i always indexes the last row.
    ''' </summary>
    Private Sub SetSymbolList()
        Dim tmp_list As New Hashtable
        Dim i As Short
        Dim gr As Short
        Dim TypeFlg As Short
        Dim HinRecno As Short
        Dim styGroop As CellStyle

        Dim gr1 As Short
        Dim LastGr1 As Short
        Dim CalName As String
        Dim SymbolTypeName As String
        Dim SymbolName As String
        Dim KubunKigou As String

        Dim j As Integer
        Dim ColNo As Integer
        Dim Mark As String

        With flexSymbol

            ' Grid setup: tree drawn in column 0, merging follows nodes, read-only, whole-row
            ' selection and vertical scrolling only.
            .Styles.Normal.Border.Style = BorderStyleEnum.None
            .Rows.Fixed = 0
            .Cols.Fixed = 0
            .Cols.Count = 8
            .Rows.Count = 1
            .Tree.Column = 0
            .AllowMerging = AllowMergingEnum.Nodes
            .AllowEditing = False
            .FocusRect = FocusRectEnum.None
            .HighLight = HighLightEnum.Always
            .SelectionMode = SelectionModeEnum.Row
            .ScrollOptions = ScrollFlags.ShowScrollTips Or ScrollFlags.ScrollByRowColumn
            .ScrollBars = ScrollBars.Vertical
            ' ColNo is the tree column (0), where both header names and symbol type names are
            ' written.
            ColNo = .Tree.Column
            j = 1
            Mark = Space(5)

            'タイトル
            i = 0
            ' Header text is written while Rows.Fixed is 0, and row 0 is then frozen as the fixed
            ' row, taking the OrangeRed fixed style.
            flexSymbol(i, 0) = "ｼﾝﾎﾞﾙ一覧"
            flexSymbol(i, 1) = ""
            flexSymbol(i, 2) = ""
            flexSymbol(i, 3) = "名称"
            flexSymbol(i, 4) = "Code"
            .Rows.Fixed = 1
            .Styles.Fixed.BackColor = Color.OrangeRed
            .Styles.Fixed.ForeColor = Color.White
            ' The "Groop" style created here is the one DoGroup applies to level-0 header rows.
            styGroop = flexSymbol.Styles.Add("Groop")
            styGroop.ForeColor = Color.Black
            styGroop.BackColor = Color.PaleGoldenrod

            gr1 = 0
            LastGr1 = 0
            CalName = ""
            SymbolTypeName = ""
            SymbolName = ""
            KubunKigou = ""
            gr = 0
            HinRecno = 0
            i = 0

            ' Group 1 reads the master through the PES connection; any other group number uses the
            ' SP connection. The same command object is reused for the second query at the end.
            If mintSelectPlanGroupNo = 1 Then
                gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
            Else
                gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
            End If

            ' The group number is concatenated into the SQL text. Ordering by Node then RecNo is
            ' what lets the loop add a header only when Node changes and detect repeats by
            ' comparing with the previous row.
            gcmdMstHinAuto.CommandText = _
            "select * from tblHinDisplayList WHERE GroupNo=" & mintSelectPlanGroupNo & _
            " Order by Node,RecNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
            Do While gdbRDMstHinAuto.Read
                'EcoMode対応
                If gIni.intEcoMode = 0 Then
                    ' Rows with MESC = 1 are skipped when eco mode is off, and also when the
                    ' customer setting is 1 in plan group 1. The GoTo jumps past the gr/HinRecno
                    ' update, so a skipped row is not used for the duplicate check.
                    If CIntSafty(gdbRDMstHinAuto("MESC").ToString) = 1 Then GoTo INext
                End If
                If gIni.intCustomer = 1 And mintSelectPlanGroupNo = 1 Then
                    If CIntSafty(gdbRDMstHinAuto("MESC").ToString) = 1 Then GoTo INext
                End If

                ' A row whose Node and RecNo both equal those of the last processed row is not
                ' added; because of the ordering, only consecutive repeats are caught.
                If gdbRDMstHinAuto("Node") = gr And gdbRDMstHinAuto("RecNo") = HinRecno Then
                    '同一レコードならダブりのため表示しない
                Else
                    gr1 = CShort(gdbRDMstHinAuto("Node"))
                    ' A null NodeName becomes an empty header text.
                    If IsDBNull(gdbRDMstHinAuto("NodeName")) Then
                        CalName = ""
                    Else
                        CalName = CStr(gdbRDMstHinAuto("NodeName"))
                    End If
                    SymbolTypeName = gdbRDMstHinAuto("TypeName")
                    SymbolName = gdbRDMstHinAuto("SymbolName").ToString
                    KubunKigou = gdbRDMstHinAuto("KubunKigou")
                    TypeFlg = CIntSafty(gdbRDMstHinAuto("TypeFlg").ToString)
                    ' Example: Nodes 3,3,5 give header(3), symbol, symbol, header(5), symbol, so
                    ' five rows follow the title.
                    If gr1 <> LastGr1 Then
                        i = i + 1
                        .Rows.Count = i + 1
                        flexSymbol(i, ColNo) = CalName
                        DoGroup(i, 0)
                        LastGr1 = gr1
                    End If

                    i = i + 1
                    .Rows.Count = i + 1
                    ' DoGroup runs before the cell values are written; Rows.Count has already been
                    ' raised, so row i exists.
                    DoGroup(i, 1)
                    flexSymbol(i, ColNo) = SymbolTypeName
                    ' Column 1 keeps the raw symbol name; column 2 holds the key looked up in the
                    ' ImageMap set below, and columns 4 to 7 carry data that stays hidden at zero
                    ' width.
                    flexSymbol(i, 1) = SymbolName
                    flexSymbol(i, 2) = SymbolName
                    ' RoofUnit has three images: KubunKigou "D" selects RoofUnitW when TypeFlg is
                    ' 47 and RoofUnitD otherwise, and "V" selects RoofUnitV; any other KubunKigou
                    ' leaves "RoofUnit" in column 2.
                    If SymbolName = "RoofUnit" Then
                        Select Case KubunKigou
                            Case "D"
                                If TypeFlg = 47 Then
                                    flexSymbol(i, 2) = "RoofUnitW"
                                Else
                                    flexSymbol(i, 2) = "RoofUnitD"
                                End If
                            Case "V"
                                flexSymbol(i, 2) = "RoofUnitV"
                        End Select
                    End If

                    flexSymbol(i, 4) = KubunKigou
                    flexSymbol(i, 5) = TypeFlg

                    flexSymbol(i, 6) = SymbolTypeName
                    flexSymbol(i, 7) = SymbolName

                End If

                ' Remembered for the duplicate test on the next row.
                gr = CShort(gdbRDMstHinAuto("Node"))
                HinRecno = CShort(gdbRDMstHinAuto("RecNo"))

INext:
            Loop
            gdbRDMstHinAuto.Close()
            'ソートをしない
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
            'イメージセット
            tmp_list.Add("MainUnit", imlForPlanning.Images("MainUnit"))
            ' Each key must equal the text placed in column 2 for its image to appear;
            ' Hashtable.Add throws if a key is added twice.
            tmp_list.Add("AirIn", imlForPlanning.Images("AirIn"))
            tmp_list.Add("AirOut", imlForPlanning.Images("AirOut"))
            tmp_list.Add("VentBox", imlForPlanning.Images("VentBox"))
            tmp_list.Add("HoodEx", imlForPlanning.Images("HoodEx"))
            tmp_list.Add("HoodSp", imlForPlanning.Images("HoodSp"))
            tmp_list.Add("YKan", imlForPlanning.Images("YKan"))
            tmp_list.Add("Chamber", imlForPlanning.Images("Chanber"))
            tmp_list.Add("TYKan", imlForPlanning.Images("TYKan"))
            tmp_list.Add("JUnit", imlForPlanning.Images("JUnit"))
            tmp_list.Add("SymbolFan5", imlForPlanning.Images("SymbolFan5"))
            tmp_list.Add("SymbolFan4", imlForPlanning.Images("SymbolFan4"))
            tmp_list.Add("SymbolFan2", imlForPlanning.Images("SymbolFan2"))
            tmp_list.Add("SymbolFan1", imlForPlanning.Images("SymbolFan1"))
            tmp_list.Add("FillBox", imlForPlanning.Images("FillBox"))
            tmp_list.Add("HoodQhi", imlForPlanning.Images("HoodQhi"))
            tmp_list.Add("FloorConnOut", imlForPlanning.Images("FloorConnOut"))
            tmp_list.Add("FillBoxNetu", imlForPlanning.Images("FillBoxNetu"))
            tmp_list.Add("FillBoxQhi", imlForPlanning.Images("FillBoxQhi"))
            tmp_list.Add("FillBoxRange", imlForPlanning.Images("FillBoxRange"))
            tmp_list.Add("AirIn2", imlForPlanning.Images("AirIn2"))
            tmp_list.Add("AirIn3", imlForPlanning.Images("AirIn3"))
            tmp_list.Add("AirOut2", imlForPlanning.Images("AirOut2"))
            tmp_list.Add("AirOut3", imlForPlanning.Images("AirOut3"))
            tmp_list.Add("MainUnit2", imlForPlanning.Images("MainUnit2"))
            tmp_list.Add("TKan", imlForPlanning.Images("TKan"))
            tmp_list.Add("KKan", imlForPlanning.Images("KKan"))
            tmp_list.Add("DuctConn", imlForPlanning.Images("DuctConn"))
            tmp_list.Add("Dampar", imlForPlanning.Images("Dampar"))
            tmp_list.Add("SymbolFanQC", imlForPlanning.Images("SymbolFanQC"))
            tmp_list.Add("SymbolFan9", imlForPlanning.Images("SymbolFan9"))
            tmp_list.Add("SymbolFan91", imlForPlanning.Images("SymbolFan91"))
            tmp_list.Add("Nano", imlForPlanning.Images("Nano"))
            tmp_list.Add("Duct50", imlForPlanning.Images("Duct50"))
            tmp_list.Add("Duct75", imlForPlanning.Images("Duct75"))
            tmp_list.Add("Duct100", imlForPlanning.Images("Duct100"))
            tmp_list.Add("Duct125", imlForPlanning.Images("Duct125"))
            tmp_list.Add("Duct150", imlForPlanning.Images("Duct150"))
            tmp_list.Add("Duct200", imlForPlanning.Images("Duct200"))
            tmp_list.Add("Duct250", imlForPlanning.Images("Duct250"))
            tmp_list.Add("Duct300", imlForPlanning.Images("Duct300"))
            tmp_list.Add("Duct350", imlForPlanning.Images("Duct350"))
            tmp_list.Add("Duct999", imlForPlanning.Images("Duct999"))
            tmp_list.Add("AirInVHS", imlForPlanning.Images("AirInVHS"))
            tmp_list.Add("AirOutVHS", imlForPlanning.Images("AirOutVHS"))
            tmp_list.Add("AirInKitchen", imlForPlanning.Images("AirInKitchen"))
            tmp_list.Add("SBox", imlForPlanning.Images("SBox"))
            tmp_list.Add("RoofUnitD", imlForPlanning.Images("Roof_D"))
            tmp_list.Add("RoofUnitW", imlForPlanning.Images("Roof_W"))
            tmp_list.Add("RoofUnitV", imlForPlanning.Images("Roof_V"))
            tmp_list.Add("FloorConnV", imlForPlanning.Images("DuctConnV"))

            ' With ImageAndText False, column 2 shows only the mapped image, left-centred, instead
            ' of its key text.
            .Cols(2).ImageMap = tmp_list
            .Cols(2).ImageAndText = False
            .Cols(2).ImageAlign = ImageAlignEnum.LeftCenter
            .Cursor = Cursors.Hand

            ' Only columns 0 and 2 are visible; the rest keep their values for code that reads the
            ' grid but are sized to 0.
            .Cols(0).Width = 150
            .Cols(1).Width = 0
            .Cols(2).Width = 20
            .Cols(3).Width = 0
            .Cols(4).Width = 0
            .Cols(4).Width = 0
            .Cols(5).Width = 0
            .Cols(6).Width = 0
            .Cols(7).Width = 0

        End With

        ' Row 0, the title, keeps its default height; all other rows are set to 20.
        For i = 1 To flexSymbol.Rows.Count - 1
            flexSymbol.Rows(i).Height = 20
        Next

        ' Row 1 is never collapsed, nor is any level-0 row titled ダクト; every other level-0 row is
        ' collapsed, and level-1 rows are not touched.
        For i = 1 To flexSymbol.Rows.Count - 1
            If i = 1 Then
            Else
                If flexSymbol.Rows(i).Node.Level = 0 Then
                    If flexSymbol(i, 0) = "ダクト" Then
                    Else
                        flexSymbol.Rows(i).Node.Collapsed = True
                    End If
                End If
            End If
        Next

        '送風量単位設定取得
        gcmdMstHinAuto.CommandText = _
            "select * from tblHinDisplayList WHERE GroupNo=" & mintSelectPlanGroupNo & _
            " Order by Node,RecNo"

        ' This command text replaces the one just assigned, so only the ACHRate query is executed,
        ' on whichever connection was chosen above.
        gcmdMstHinAuto.CommandText = _
            "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & mintSelectPlanGroupNo & _
            " ORDER BY RecNo"

        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        ' Only the first row is read; with no rows, mintIAQ_SW, mstrIAQ_SW10 and mstrIAQ_SW20 keep
        ' whatever values they had.
        Do While gdbRDMstHinAuto.Read
            mintIAQ_SW = CIntSafty(gdbRDMstHinAuto("IAQ_SW"))
            mstrIAQ_SW10 = Trim(gdbRDMstHinAuto("IAQ_SW10"))
            mstrIAQ_SW20 = Trim(gdbRDMstHinAuto("IAQ_SW20"))
            Exit Do
        Loop
        gdbRDMstHinAuto.Close()

    End Sub

    ''' <summary>
    ''' Turns a row into a tree node at the given level and styles its columns 0 to 3: level 0 gets
    ''' "Groop", level 1 "Groop1", level 2 "Groop2"; any other level only sets the node.
    ''' </summary>
    Private Sub DoGroup(ByVal Row As Integer, ByVal lvl As Integer)

        With flexSymbol

            .Rows(Row).IsNode = True
            .Rows(Row).Node.Level = lvl

            If lvl = 0 Then 'Groop Style Add
                For c As Short = 0 To 3
                    .SetCellStyle(Row, c, .Styles("Groop"))
                Next
            End If

            If lvl = 1 Then 'GroopNumber
                For c As Short = 0 To 3
                    .SetCellStyle(Row, c, .Styles("Groop1"))
                Next
            End If

            If lvl = 2 Then 'GroopPoint
                For c As Short = 0 To 3
                    .SetCellStyle(Row, c, .Styles("Groop2"))
                Next
            End If

        End With

    End Sub

#End Region
#Region "距離取得"
    ''' <summary>
    ''' Returns the duct length for strKey and passes back in sngJitu the unrounded, unadjusted
    ''' length. The key is split on commas and needs at least eight fields: index 2 a type number, 5
    ''' the symbol code, 6 the point number and 7 a type string.
    ''' </summary>
    Public Function GetDuctLength(ByRef strKey As String, ByRef sngJitu As Single) As Double
        Dim StartFloor As String
        Dim EndFloor As String
        Dim varKey() As String = {}
        Dim intSymbolCode As Short
        Dim intRow As Short
        Dim intPointRow As Short
        Dim intPoint As Short
        Dim lngStart As Integer
        Dim lngEnd As Integer
        Dim lngDist As Double
        Dim i As Short
        Dim strDam As String
        'add-s 2023-06-25 共通ダクトの長さ変更対応
        Dim intKyotuDuct As Short
        Dim sngKyotuBunki As Single
        'add-e 2023-06-25 共通ダクトの長さ変更対応

        intSymbolCode = 0
        intPoint = 0
        strDam = ""

        StartFloor = ""
        EndFloor = ""
        i = 0

        SplitStringByDelimiter(strKey, varKey, ",")

        intSymbolCode = varKey(5)
        intPoint = varKey(6)
        ' Full-match, case-insensitive search of column 8 of flexSystem from row 1 without
        ' wrapping; column 1 of the found row is the name tested in the Select Case at the end. If
        ' nothing matches, strDam stays empty and no extra is added.
        intRow = flexSystem.FindRow(intSymbolCode, 1, 8, False, True, False)
        If intRow <> -1 Then
            strDam = flexSystem(intRow, 1)
        End If

        ' Takes floor column 9 from the START row and from the other row for this point. The loop
        ' exits after two matching rows have been read or when no further row matches.
        Do
            ' intPointRow starts at 0, so the first search begins at row 1 and each later search
            ' continues below the last hit.
            intPointRow = flexPoint.FindRow(intPoint, intPointRow + 1, 0, False, True, False)
            If intPointRow <> -1 Then
                If flexPoint(intPointRow, 2) = "START" Then
                    StartFloor = CStr(flexPoint(intPointRow, 9))
                Else
                    EndFloor = CStr(flexPoint(intPointRow, 9))
                End If
                i = i + 1
                If i > 1 Then
                    Exit Do
                End If
            Else
                Exit Do
            End If
        Loop

        Dim buf As String
        Dim bufzuke() As String = {}
        Dim sngLen1 As Double
        Dim sngLen3 As Double
        Dim intSinS As Integer
        Dim intCosS As Integer
        Dim intSinE As Integer
        Dim intCosE As Integer

        'add-s 2023-06-25 共通ダクトの長さ変更対応
        Dim objZukei As Zukei

        buf = ""
        sngLen1 = 0
        ' Every shape whose seventh comma field (index 6) equals the point number adds to the
        ' total, so a run drawn as several shapes is summed.
        For Each objZukei In mcolZukeis

            buf = objZukei.strStrings

            bufzuke = buf.Split(",")
            If CIntSafty(bufzuke(6)) = intPoint Then

                ' With A=(1,2), B=(3,4) and C=(5,6), this is (|AB|+|AC|+|CB|)/2: the mean of the
                ' straight span and the path through C. Example: A=(0,0), B=(3000,0), C=(0,4000)
                ' gives (3000+4000+5000)/2 = 6000, then /1000 = 6, times the scale label value.
                sngLen3 = Math.Sqrt((objZukei.lngValue1 - objZukei.lngValue3) ^ 2 + (objZukei.lngValue2 - objZukei.lngValue4) ^ 2) _
                        + (Math.Sqrt((objZukei.lngValue1 - objZukei.lngValue5) ^ 2 + (objZukei.lngValue2 - objZukei.lngValue6) ^ 2) _
                        + Math.Sqrt((objZukei.lngValue3 - objZukei.lngValue5) ^ 2 + (objZukei.lngValue4 - objZukei.lngValue6) ^ 2))

                sngLen3 = sngLen3 / 2

                ' lblScalePlanning.Text must hold a number; CDbl throws otherwise.
                sngLen3 = sngLen3 / 1000 * CDbl(lblScalePlanning.Text)
                sngLen1 += sngLen3
            End If
        Next
        'add-e 2023-06-25 共通ダクトの長さ変更対応


        GetDuctLength = sngLen1
        ' sngJitu receives the length before rounding, fixed amount, name extra and msngDuctLenB.
        sngJitu = sngLen1
        Dim intDuctMethod As Short

        Dim strTeigaku As Single
        Dim strSType As String
        Dim lngTyp As Short

        strTeigaku = 0
        intDuctMethod = 0
        strSType = ""
        lngTyp = 0
        strSType = varKey(7)
        lngTyp = varKey(2)
        ' getDuctMethod fills intDuctMethod and strTeigaku from the type string and number; any
        ' method other than 1 or 2 leaves the length unrounded.
        getDuctMethod(strSType, lngTyp, intDuctMethod, strTeigaku)

        ' Lengths of exactly 0 or -1 skip both the rounding and the fixed amount.
        If sngLen1 = 0 Or sngLen1 = -1 Then
        Else
            Select Case intDuctMethod

                Case 1
                    If sngLen1 < 0 Then
                        sngLen1 = System.Math.Abs(sngLen1)
                    End If

                    ' After making the value positive, method 1 rounds up to half units: 2.7
                    ' becomes 3 and 2.3 becomes 2.5. A whole 2.0 also becomes 2.5, because only a
                    ' fraction above 0.5 moves to the next integer.
                    If sngLen1 - Int(sngLen1) > 0.5 Then
                        sngLen1 = Int(sngLen1) + 1
                    Else
                        sngLen1 = Int(sngLen1) + 0.5
                    End If

                Case 2

                    ' Method 2 rounds up to a whole number: 2.1 becomes 3, and 2.0 stays 2.
                    If sngLen1 - Int(sngLen1) > 0 Then
                        sngLen1 = Int(sngLen1) + 1
                    Else
                        sngLen1 = Int(sngLen1)
                    End If

            End Select

            ' The fixed amount from getDuctMethod is added after rounding, so it is not rounded
            ' itself.
            sngLen1 = sngLen1 + strTeigaku
        End If


        ' For the listed names, 1 is added when either end of the point is on floor "D", but only
        ' if the length is not already 0.
        Select Case strDam
            Case "FY-11KWH1A", "FY-11KW1A"
                '1500形の時(前垂れ側が1箇所の時)前垂れ+50
                If StartFloor = "D" Or EndFloor = "D" Then
                    If sngLen1 <> 0 Then
                        sngLen1 = sngLen1 + 1
                    End If
                End If
            Case "FY-15VY1A"
                If StartFloor = "D" Or EndFloor = "D" Then
                    If sngLen1 <> 0 Then
                        sngLen1 = sngLen1 + 1
                    End If
                End If
        End Select

        ' The factor msngDuctLenB is applied last, to the rounded length, fixed amount and extra
        ' alike. Example: 2.5 plus 1 with a factor of 2 returns 7.
        sngLen1 = sngLen1 * msngDuctLenB

        GetDuctLength = sngLen1
    End Function

#End Region
#Region "ダクトの本数の取得"
    ''' <summary>
    ''' Counts bends for the shape whose strStrings equals strKey, returning -1 when none is
    ''' counted. The first part tests the shape's own corner; the second walks the shapes sharing
    ''' the key's point number in lngValue8 order and counts each turn between consecutive segments.
    ''' </summary>
    Public Function GetDuctCurve(ByRef strKey As String) As Short
        Dim strText As New Collection
        Dim setZukei As Zukei
        Dim nextZukei As Zukei
        GetDuctCurve = -1

        '図面構成クラスの中から
        '選択されたシンボルを仮想の長方形で囲う
        For Each setZukei In mcolZukeis

            If strKey = setZukei.strStrings Then

                Dim long_one_min As Integer
                Dim long_two_min As Integer
                Dim long_one_max As Integer
                Dim long_two_max As Integer
                Dim lineA As Integer
                Dim lineB As Integer
                Dim lineC As Integer
                Dim lineDist As Integer

                ' Box around segment A=(1,2)–B=(3,4), widened by 15 on every side as a tolerance.
                long_one_min = MinLong(setZukei.lngValue1, setZukei.lngValue3) - 15
                long_two_min = MinLong(setZukei.lngValue2, setZukei.lngValue4) - 15
                long_one_max = MaxLong(setZukei.lngValue1, setZukei.lngValue3) + 15
                long_two_max = MaxLong(setZukei.lngValue2, setZukei.lngValue4) + 15

                'ベクトル表式
                If long_one_min <= setZukei.lngValue5 And setZukei.lngValue5 <= long_one_max _
                And long_two_min <= setZukei.lngValue6 And setZukei.lngValue6 <= long_two_max Then
                    ' Line through A and B as a·x + b·y + c = 0; the distance of C=(5,6) to it is
                    ' |a·x+b·y+c|/sqrt(a²+b²). When A and B coincide, the distance to A is used
                    ' instead.
                    lineA = setZukei.lngValue4 - setZukei.lngValue2
                    lineB = setZukei.lngValue1 - setZukei.lngValue3
                    lineC = -lineA * setZukei.lngValue1 - lineB * setZukei.lngValue2
                    If Math.Sqrt(lineA ^ 2 + lineB ^ 2) = 0 Then
                        lineDist = CInt(Math.Sqrt((setZukei.lngValue5 - setZukei.lngValue1) ^ 2 + (setZukei.lngValue6 - setZukei.lngValue2) ^ 2))
                    Else
                        lineDist = CInt(Math.Abs(lineA * setZukei.lngValue5 + lineB * setZukei.lngValue6 + lineC) / Math.Sqrt(lineA ^ 2 + lineB ^ 2))
                    End If
                    ' Example: A=(0,0), B=(100,0), C=(50,10) lies inside the box, with a=0,
                    ' b=-100, c=0 and distance 1000/100 = 10, so no bend; C=(50,30) lies outside
                    ' the box and counts one.
                    If lineDist <= 15 Then
                    Else
                        ' -1 means nothing counted yet, so the first bend turns it into 1 rather
                        ' than 0.
                        If GetDuctCurve = -1 Then GetDuctCurve = 0
                        GetDuctCurve = GetDuctCurve + 1
                    End If
                Else
                    If GetDuctCurve = -1 Then GetDuctCurve = 0
                    GetDuctCurve = GetDuctCurve + 1
                End If
            End If
        Next


        Dim buf As String
        Dim buf_zukei() As String = {}

        Dim Ipos As Short
        Dim usePoint As Short
        buf = ""
        buf_zukei = strKey.Split(",")
        usePoint = CShort(buf_zukei(6))
        Dim cntline2 As Short

        cntline2 = 1

        ' ダクトラインの順序決定
        '選択ポイントと同じポイントを持ったデータを抜き取り
        Do Until False

            For Ipos = 1 To mcolZukeis.Count

                setZukei = mcolZukeis(Ipos)
                buf = setZukei.strStrings

                buf_zukei = buf.Split(",")

                If CIntSafty(buf_zukei(6)) = usePoint Then
                    If setZukei.lngValue8 = cntline2 Then
                        strText.Add(setZukei)

                        cntline2 = cntline2 + 1

                        Exit For
                    End If
                End If

            Next

            If Ipos = mcolZukeis.Count + 1 Then Exit Do
        Loop


        ' Pairs each segment with the next one in that order; with fewer than two segments this
        ' loop does not run.
        For Ipos = 1 To strText.Count - 1

            Dim PointX1 As Integer
            Dim PointY1 As Integer
            Dim PointX2 As Integer
            Dim PointY2 As Integer
            Dim vecPointX As Integer
            Dim vecPointY As Integer
            Dim vecLineX As Integer
            Dim vecLineY As Integer
            Dim dblAngle As Double

            setZukei = strText(Ipos)
            nextZukei = strText(Ipos + 1)

            With setZukei

                ' Direction from B to C of the current segment, compared with the direction from A
                ' to C of the next one.
                PointX1 = .lngValue5 - .lngValue3
                PointY1 = .lngValue6 - .lngValue4

            End With

            With nextZukei

                PointX2 = .lngValue5 - .lngValue1
                PointY2 = .lngValue6 - .lngValue2

            End With

            vecLineX = PointX2
            vecLineY = PointY2
            vecPointX = PointX1
            vecPointY = PointY1

            dblAngle = Atn2(vecLineY, vecLineX) - Atn2(vecPointY, vecPointX)

            ' Adds or subtracts 2π until the angle lies in [0, 2π); for example, a difference of
            ' -π/2 becomes about 3π/2, or 270 degrees.
            Do While True
                If dblAngle < 0 Then
                    dblAngle = dblAngle + 3.141592 * 2
                End If
                If dblAngle >= 3.141592 * 2 Then
                    dblAngle = dblAngle - 3.141592 * 2
                End If
                If (dblAngle >= 0 And dblAngle < 3.141592 * 2) Then
                    Exit Do
                End If
            Loop

            ' Angles from 170 up to just under 190 degrees are taken as no change of direction;
            ' any other angle adds one bend, on top of the count from the first part.
            If 3.141592 / 180 * 170 <= dblAngle And dblAngle < 3.141592 / 180 * 190 Then

            Else
                If GetDuctCurve = -1 Then GetDuctCurve = 0
                GetDuctCurve = GetDuctCurve + 1
            End If


        Next

    End Function

#End Region
End Class
