' Holds shared definitions for the plan drawing screens: a pen structure, enums whose values match
' Zukei shape types and editor mode numbers, and several empty text-adding hooks. The working
' routines read the project database through gcnDatabase or gcmd and write into forms. They look
' up the direction stored for a material symbol in tblZukeiD, append duct rows to the duct legend
' grid, sort a legend grid by configured keys, and load tblZumen into frmMain.flexZumen.
' Comment_Adjust aligns selected comment shapes in mcolZukeis and repaints the current tab.
Option Strict Off
Option Explicit On
''' <summary>
''' プラン図（申請用・客先用）が呼ぶ定義と処理。009 もこのファイルを取り込む。
''' </summary>
Module basPlanZumenAdd

    '論理ペン（GDI の LOGPEN と同じ並び、Zukei が使う）
    Public Structure LOGPEN
        Dim lopnStyle As Integer
        ''' <summary>
        ''' In the GDI LOGPEN layout only the x member of this point carries the pen width.
        ''' </summary>
        Dim lopnWidth As basZumen.POINTAPI
        Dim lopnColor As Integer
    End Structure

    'ダクトプラン図のシンボル種類（値は Zukei.ZukeiType と同じ。010 basZumen.DrawZumenSymbolList のシンボル一覧の番号）
    Public Enum eZukeiTypesDuctPlan As Short
        ''' <summary>
        ''' Each member copies its value from Zukei.ZukeiType, so converting between the two enums
        ''' keeps the same number.
        ''' </summary>
        zktSymbolFan = Zukei.ZukeiType.zktSymbolFan
        zktSymbolFan2 = Zukei.ZukeiType.zktSymbolFan2
        zktSymbolFan4 = Zukei.ZukeiType.zktSymbolFan4
        zktSymbolFan5 = Zukei.ZukeiType.zktSymbolFan5
        zktSymbolFan6 = Zukei.ZukeiType.zktSymbolFan6
        zktSymbolFan7 = Zukei.ZukeiType.zktSymbolFan7
        zktSymbolFan8 = Zukei.ZukeiType.zktSymbolFan8
        zktSymbolFan9 = Zukei.ZukeiType.zktSymbolFan9
        zktSymbolVent0 = Zukei.ZukeiType.zktSymbolVent0
        zktSymbolVent1 = Zukei.ZukeiType.zktSymbolVent1
        zktSymbolVent2 = Zukei.ZukeiType.zktSymbolVent2
        zktFillBox = Zukei.ZukeiType.zktFillBox
        zktFillBoxRange = Zukei.ZukeiType.zktFillBoxRange
        zktFillBoxNetu = Zukei.ZukeiType.zktFillBoxNetu
        zktFillBoxQhi = Zukei.ZukeiType.zktFillBoxQhi
        zktFillBox30 = Zukei.ZukeiType.zktFillBox30
        zktSymbolMainUnit = Zukei.ZukeiType.zktSymbolMainUnit
        zktSymbolVentBox = Zukei.ZukeiType.zktSymbolVentBox
        zktSymbolYKan = Zukei.ZukeiType.zktSymbolYKan
        zktSymbolChanber = Zukei.ZukeiType.zktSymbolChanber
        zktSymbolAirOut = Zukei.ZukeiType.zktSymbolAirOut
        zktSymbolAirIn = Zukei.ZukeiType.zktSymbolAirIn
        zktSymbolAirOut2 = Zukei.ZukeiType.zktSymbolAirOut2
        zktSymbolAirIn2 = Zukei.ZukeiType.zktSymbolAirIn2
        zktSymbolAirOut3 = Zukei.ZukeiType.zktSymbolAirOut3
        zktSymbolAirIn3 = Zukei.ZukeiType.zktSymbolAirIn3
        zktSymbolJUnit = Zukei.ZukeiType.zktSymbolJUnit
        zktFillBoxGril = Zukei.ZukeiType.zktFillBoxGril
        zktSymbolNano = Zukei.ZukeiType.zktSymbolNano
    End Enum

    '図形種類（009 frmPopAreaColor が使う名前。値は 008 の数値リテラルから：53 共用エリア枠、14/15/16 通気あり/可/なし）
    Public Enum enumZukeiType As Short
        ''' <summary>
        ''' These numbers coincide with VentNone, VentDefault, VentInput and AreaBox in
        ''' FanPlanMainEnum, so a stored value compares equal under either name.
        ''' </summary>
        TenkaiZuZenkei = 14
        TenkaiZuZenkeiAri = 15
        TenkaiZuZenkeiNashi = 16
        KyoyouArea = 53
    End Enum

    '画面の作図モードと図形種類（009 が使う名前。値は 008 の同じ箇所の数値リテラル）
    Public Enum FanPlanMainEnum As Short
        ZumenSelectMode = 2
        VentNone = 14
        VentDefault = 15
        VentInput = 16 '通気なし
        Picture = 18
        ZumenAreaMoveMode = 22
        ZumenAreaSizeMode = 23
        SunpouMoveMode = 26
        SunpouSizeMode = 27
        HanreiMoveMode = 28
        HanreiSizeMode = 29
        ConstContent = 46
        AreaBox = 53
        SunpouEditMode = 64
        SunpouEditMoveMode = 65
        SunpouEditSizeMode = 66
        SunpouEditRenMode = 67
        SunpouEditPointMoveMode = 68
        ZoomMoveMode = 69
        ZoomMode = 70
    End Enum

    '*******************************************************
    ' 機能：印刷シートへのテキスト図形の追加（010 basZumen.UndoFileSet の AddZukeiTextMist/30/Coment と同じく追加するものなし）
    '*******************************************************
    Public Sub AddZukeiTextQhi()
    End Sub

    Public Sub AddZukeiTextMist()
    End Sub

    Public Sub AddZukeiText30()
    End Sub

    Public Sub AddZukeiTextComent()
    End Sub

    '*******************************************************
    ' 機能：ページ読込前に、前のページの図形をコレクションから外す
    '*******************************************************
    Public Sub ZukeiLayout(ByRef colZukeis As Collection)
        ' Collection indexes start at 1, so removing item 1 until Count is 0 empties the same
        ' collection object the caller passed in.
        Do While colZukeis.Count > 0
            colZukeis.Remove(1)
        Loop
    End Sub

    '*******************************************************
    ' 機能：機器コメント文字の追加（010 の AddZukeiTextComent 等と同じく追加するものなし）
    '*******************************************************
    Public Sub AddZukeiTextKikiComment()
    End Sub

    '*******************************************************
    ' 機能：コメント整列　選択中の文字図形（種類26）の左端を、一番左のものに揃える
    '*******************************************************
    Public Sub Comment_Adjust()
        Dim objZukei As Zukei
        ' Integer.MaxValue marks that no selected comment was found. If it survives the scan, the
        ' message is shown and nothing is changed or recorded.
        Dim lngLeft As Integer = Integer.MaxValue

        For Each objZukei In mcolZukeis
            ' For example, selected comments with lngValue1 of 120, 80 and 95 leave lngLeft at 80,
            ' and all three are then set to 80.
            If objZukei.intType = 26 And objZukei.blnSelect = True Then
                If objZukei.lngValue1 < lngLeft Then lngLeft = objZukei.lngValue1
            End If
        Next
        If lngLeft = Integer.MaxValue Then
            MsgBox("整列するコメントを選択して下さい。", MsgBoxStyle.Information, "コメント整列")
            Exit Sub
        End If
        ' UndoFileSet runs after the check and before any position changes, so it is skipped when
        ' there is nothing to align.
        Call UndoFileSet()
        For Each objZukei In mcolZukeis
            If objZukei.intType = 26 And objZukei.blnSelect = True Then objZukei.lngValue1 = lngLeft
        Next
        frmMain.leadMain(frmMain.TabControl.SelectedIndex).ForceRepaint()
    End Sub

    '*******************************************************
    ' 機能：グリル・フードの行き先コード（Grille_Destination / Hood_Destination の CodeFigure）
    '       ダクトプラン図(tblZukeiD)の部材シンボルの文字列（カンマ区切り）の 7 番目が BuzaiID、
    '       10 番目が向き（010 basZumen.ReadZukeiData と同じ読み方）。シンボルが無ければ 0
    '*******************************************************
    Public Function getGrilleDestination(ByVal intBuzaiID As Integer) As Short
        ' All three public lookups delegate to GetZukeiDDirection, so they return the same value
        ' for the same BuzaiID.
        getGrilleDestination = GetZukeiDDirection(intBuzaiID)
    End Function

    Public Function getGrilleDestination_4(ByVal intBuzaiID As Integer) As Short
        getGrilleDestination_4 = GetZukeiDDirection(intBuzaiID)
    End Function

    Public Function getHoodDestination(ByVal intBuzaiID As Integer) As Short
        getHoodDestination = GetZukeiDDirection(intBuzaiID)
    End Function

    Private Function GetZukeiDDirection(ByVal intBuzaiID As Integer) As Short
        Dim cmd As New OleDb.OleDbCommand
        Dim rd As OleDb.OleDbDataReader
        Dim strArray() As String

        GetZukeiDDirection = 0
        cmd.Connection = gcnDatabase
        cmd.CommandText = "select Strings from tblZukeiD"
        rd = cmd.ExecuteReader
        Do While rd.Read
            ' A string with at least 10 fields qualifies, for example "a,b,c,d,e,f,37,h,i,2":
            ' field index 6 is 37, and with intBuzaiID 37 the result is 2. Rows with fewer fields
            ' are skipped.
            strArray = rd("Strings").ToString.Split(","c)
            If UBound(strArray) >= 9 Then
                If CIntSafty(strArray(6)) = intBuzaiID Then
                    GetZukeiDDirection = CIntSafty(strArray(9))
                    ' The first matching row wins. Without ORDER BY, duplicate BuzaiIDs return
                    ' whichever row the reader gives first.
                    Exit Do
                End If
            End If
        Loop
        rd.Close()
    End Function

    '*******************************************************
    ' 機能：機器リスト⑫（ダクト）の追加　各ユニット(HontID)の部材につながるダクト(tblConnD)を
    '       「管種-サイズ」（例 B1-100）で 1 行ずつ足す（同じ管種・サイズは KikiList_Set がまとめる）
    '       区分：C0 排気ﾀﾞｸﾄ、C1 給気ﾀﾞｸﾄ、C2・A0 ﾀﾞｸﾄ(その他)、ほかは ﾀﾞｸﾄ。種類(列18)は 12
    '*******************************************************
    Public Sub KikiList_Duct(ByVal RoomCount As Short, ByRef RoomFirstID() As Integer)
        Dim cmd As New OleDb.OleDbCommand
        Dim rd As OleDb.OleDbDataReader
        ' colDone is keyed by the ID as a string, so a HontID repeated in RoomFirstID is queried
        ' only once.
        Dim colDone As New Collection
        Dim i As Short
        Dim intRow As Integer
        Dim strDuct As String

        cmd.Connection = gcnDatabase
        With frmSymbolLabelDuct.flexKikiList
            ' RoomFirstID must have at least RoomCount entries. A RoomCount of 0 adds nothing.
            For i = 0 To RoomCount - 1
                If colDone.Contains(CStr(RoomFirstID(i))) Then Continue For
                colDone.Add(RoomFirstID(i), CStr(RoomFirstID(i)))
                cmd.CommandText = "select tblConnD.Dsyu, tblConnD.Dsize, tblBuzaiD.BuzaiID from tblConnD, tblBuzaiD WHERE tblConnD.BuzaiID_1=tblBuzaiD.BuzaiID AND tblBuzaiD.ZumenID=? AND tblBuzaiD.HontID=? ORDER BY tblBuzaiD.BuzaiID"
                ' OleDb parameters are positional, so they must be added as ZumenID then HontID.
                ' Clearing first stops the parameters from piling up as the command is reused on
                ' each pass.
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("?", L_W.ZumenID)
                cmd.Parameters.AddWithValue("?", RoomFirstID(i))
                rd = cmd.ExecuteReader
                Do While rd.Read
                    ' Rows with a blank Dsyu or a zero size are skipped. Dsyu "B1" with Dsize
                    ' "100" becomes "B1-100", and a size of 75.5 becomes "B1-75.5".
                    If Trim(rd("Dsyu").ToString) = "" Or CSngSafty(rd("Dsize").ToString) = 0 Then Continue Do
                    strDuct = Trim(rd("Dsyu").ToString) & "-" & CStr(CSngSafty(rd("Dsize").ToString))
                    ' Each duct link adds its own row with quantity 1 in column 13.
                    .Rows.Count += 1
                    intRow = .Rows.Count - 1
                    .Item(intRow, 11) = strDuct
                    .Item(intRow, 13) = 1
                    .Item(intRow, 18) = 12
                    .Item(intRow, 21) = RoomFirstID(i)
                    .Item(intRow, 22) = rd("BuzaiID").ToString
                    .Item(intRow, 23) = strDuct
                    Select Case Trim(rd("Dsyu").ToString)
                        Case "C0"
                            .Item(intRow, 24) = "排気ﾀﾞｸﾄ"
                        Case "C1"
                            .Item(intRow, 24) = "給気ﾀﾞｸﾄ"
                        Case "C2", "A0"
                            .Item(intRow, 24) = "ﾀﾞｸﾄ(その他)"
                        Case Else
                            .Item(intRow, 24) = "ﾀﾞｸﾄ"
                    End Select
                    ' Column 7 is the legend checkbox, and gintLegend_duct decides its initial
                    ' state for every added row.
                    If gintLegend_duct = 1 Then
                        .SetCellCheck(intRow, 7, CheckEnum.Checked)
                    Else
                        .SetCellCheck(intRow, 7, CheckEnum.Unchecked)
                    End If
                Loop
                rd.Close()
            Next i
        End With
    End Sub

    '*******************************************************
    ' 機能：凡例の機器リストを並び順設定(SLevel_n のカンマ区切り)で並べ替える
    '       キー n 番目を列 n に、元データは列 26+n、最後の列に列26（専用キー）を写して、列0から順に並べる
    '       （数値は 6 桁に揃え、品番のような文字のキーは文字のまま並べる）
    '*******************************************************
    Public Sub KikiList_SortBy(ByVal flex As C1.Win.C1FlexGrid.C1FlexGrid, ByVal strKoumokuID As String)
        ' Starting from an empty array means a blank strKoumokuID gives zero keys, so only column
        ' 0 is filled, from column 26.
        Dim strKoumoku() As String = New String() {}
        Dim intKey, intRow As Integer
        Dim strKey As String

        If Trim(strKoumokuID) <> "" Then strKoumoku = strKoumokuID.Split(","c)
        ' The loop runs one past the key count to add column 26 as the final tiebreaker. For
        ' "SLevel_3,SLevel_1", column 0 takes column 29, column 1 takes column 27 and column 2
        ' takes column 26.
        For intKey = 0 To strKoumoku.Length
            ' Keys are stored as text so that the zero-padded numbers below sort as strings.
            flex.Cols(intKey).DataType = GetType(String)
            For intRow = 1 To flex.Rows.Count - 1
                If intKey < strKoumoku.Length Then
                    ' Mid from character 8 takes the number after "SLevel_", for example "3" from
                    ' "SLevel_3".
                    strKey = CStr(flex.Item(intRow, 26 + CIntSafty(Mid(Trim(strKoumoku(intKey)), 8))) & "")
                    ' Numbers and blanks are padded to six digits so text order matches numeric
                    ' order: 5 becomes "000005", 12 becomes "000012", and a blank becomes
                    ' "000000". Other text is kept as it is.
                    flex.Item(intRow, intKey) = IIf(IsNumeric(strKey) Or Trim(strKey) = "", Format(CIntSafty(strKey), "000000"), strKey)
                Else
                    flex.Item(intRow, intKey) = Format(CIntSafty(CStr(flex.Item(intRow, 26) & "")), "000000")
                End If
            Next
            flex.Cols(intKey).Sort = C1.Win.C1FlexGrid.SortFlags.Ascending
        Next
        ' Sorts rows on columns 0 through the tiebreaker column, each ascending. Row 0 is never
        ' overwritten by the loop above.
        flex.Sort(C1.Win.C1FlexGrid.SortFlags.UseColSort, 0, strKoumoku.Length)
    End Sub

    '図面一覧（tblZumen）を flexZumen に読む（010 basSetData の SetFlexZumen と同じ読み方）
    Public Function SetFlexZumen() As Boolean
        Dim j, i As Short

        SetFlexZumen = False
        L_W.ZumenCnt = 0
        ' Columns are rebuilt from the query's field names, so the grid layout follows the columns
        ' of tblZumen.
        frmMain.flexZumen.Rows.Clear()
        frmMain.flexZumen.Columns.Clear()

        ' Uses the shared gcmd and gdbRD, so gcmd must already have a connection. The reader is
        ' closed before returning so the shared objects can be reused.
        gcmd.CommandText = "select * from tblZumen order by SeqNumber"
        gdbRD = gcmd.ExecuteReader
        For i = 0 To gdbRD.FieldCount - 1
            frmMain.flexZumen.Columns.Add("Column" & i + 1, gdbRD.GetName(i))
        Next i
        Do While gdbRD.Read
            frmMain.flexZumen.Rows.Add()
            For j = 0 To gdbRD.FieldCount - 1
                ' The indexer takes the column first and the row second. L_W.ZumenCnt serves as
                ' both the current row index and the final count of drawings.
                frmMain.flexZumen(j, L_W.ZumenCnt).Value = gdbRD(j).ToString
            Next
            L_W.ZumenCnt += 1
        Loop
        gdbRD.Close()
        ' Pads the grid to at least four rows. With 1 drawing, three blank rows are added, and
        ' with 4 or more, none are.
        For i = L_W.ZumenCnt To 3
            frmMain.flexZumen.Rows.Add()
        Next
        SetFlexZumen = True
    End Function

End Module
