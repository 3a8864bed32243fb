' Handles the part-number button: it opens frmHinSelect modally and, once a part is confirmed,
' copies that part's properties into this form and rebuilds every control that depends on it.
' Control runs from the selected figure, to the modal dialog, to the notch combo boxes, then to
' ConPointSet, which fills ConPointWork, and on to the connection grid flexSetuzoku and the SW
' part combo. When frmMain.mintFanType is positive it then runs the hood and eco-mode row setup,
' and ends with DispImage. State is shared through module fields such as mstrHinban, mstrSWHinban
' and the ConPointWork array, and through grids on frmMain. The connection grid has to be numbered
' per type before it is restored from flexSetuzokuBak, because the restore matches on columns 0
' and 1.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Partial Public Class frmPropD_QD
	Inherits System.Windows.Forms.Form
	
	
	Private Sub cmdHinban_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHinban.Click
		
		Dim intVrows As Short
        Dim intQ As Short
        Dim intCntWC As Short
        Dim strDim() As String = New String() {}
        Dim strS As String
        Dim strHinban As String
        Dim strOldHinban As String
        Dim strWork As String
        Dim intCheck As Short
        Dim strCodeH As String
        Dim intInCode As Short
        Dim intOutCode As Short
        Dim strSymbol As String
        Dim intEst As Short
        Dim lblFigure As System.Windows.Forms.Label
        Dim intNotch As Short
        Dim intnotch_setting As Short
        Dim intTemp As Short
        Dim intFlgR As Short
        Dim intFlgS As Short
        Dim intFlgW As Short
        Dim i As Short
        Dim j As Short
        Dim intnotchAll As Short
        Dim intSetNotch As Short
        Dim strSWhinmei As String
        Dim varSWhinban As Object
        Dim ItemIdx As Short
        Dim flg As Short
        Dim k As Short
        Dim intNotchD As Short
        Dim sRow As RowCollection
        Dim intSa As Short
        Dim intRa As Short
        Dim intWc As Short
        Dim intEa As Short
        Dim intOa As Short
        Dim intRow As Short
        Dim gintNotchOut() As Short

        Dim cbo As System.Windows.Forms.ComboBox
        Dim sngBathSizeW, sngBathSizeD As Single
        Dim ZukeiA As Zukei = Nothing

        strHinban = ""
        ' ZukeiA becomes the first figure in mcolZukeis whose blnSelect is set, and its
        ' comma-separated strStrings is split into strDim below.
        For Each ZukeiA In mcolZukeis

            If ZukeiA.blnSelect = True Then Exit For

        Next
        intVrows = SplitStringByDelimiter(ZukeiA.strStrings, strDim, ",")
        If intVrows > 1 AndAlso UBound(strDim) >= 4 Then
            ' Before the dialog opens, this moves frmMain.flexSymbol to the row that matches
            ' fields 4 and 2 of the selected figure's string. With fewer than five fields, nothing
            ' moves.
            For intRow = 1 To frmMain.flexSymbol.Rows.Count - 1

            If frmMain.flexSymbol.Item(intRow, 7) = strDim(4) Then
                If frmMain.flexSymbol.Item(intRow, 5) = strDim(2) Then
                    frmMain.flexSymbol.Row = intRow
                    Exit For
                End If
            End If
            Next intRow
        End If

        'フォーム呼出
        intEst = frmHinSelect.ShowDialog()

        ' A dialog result of 2 is DialogResult.Cancel, so cancelling leaves every field and
        ' control of this form unchanged.
        If intEst = 2 Then
            '「キャンセル」
            frmHinSelect.Dispose()
            Exit Sub
        End If

        If lblHinban.Tag = strHinban Then
            'もし選択されたのと全く同じ品番なら何もしない
            frmHinSelect.Dispose()
            Exit Sub
        End If

        '品番ごとのプロパティを格納する
        MintKikiType = frmHinSelect.MintKikiType
        MintDsize = frmHinSelect.MintDsize
        MstrKigou = frmHinSelect.MstrKigou

        mintKikiFlg_N = frmHinSelect.MintKikiFlg_N
        mintShapeType = frmHinSelect.MintShapeType

        MstrColor = frmHinSelect.MstrColor

        strHinban = frmHinSelect.MstrHinban

        lblHinban.Text = strHinban
        ' The label shows two lines, the part number and then the type name indented by two
        ' spaces.
        lblHinban.Text = lblHinban.Text & vbNewLine & "  " & frmHinSelect.MstrTypeName

        mstrHinban = strHinban
        mstrHinmei = frmHinSelect.MstrTypeName

        'Notch数セットのため
        '現在のdefaultのnotch数を求める
        intNotch = 0
        ' The intnotch_setting value used after this call is what SetNotch receives for both notch
        ' combo boxes.
        Call GetNotch_Calc_Setting(mstrHinban, intNotch, intnotch_setting)

        '前回選択をセットするため
        intSetNotch = frmHinSelect.MintSelectNotch

        ' Both combo boxes are cleared first so that SetNotch rebuilds their lists from scratch
        ' for the new part.
        cboNotch.Items.Clear()
        cboNotchAll.Items.Clear()

        '最大Notchをセットする
        Call SetNotch(intnotch_setting, cboNotch)
        Call SetNotch(intnotch_setting, cboNotchAll)

        ' If SetNotch leaves cboNotchAll without a selection, cboNotch is disabled; otherwise the
        ' dialog's previous notch is restored.
        If cboNotchAll.SelectedIndex = -1 Then
            '選択されてない場合に無効にする
            cboNotch.Enabled = False
        Else
            If intSetNotch > 0 Then
                ' Notch numbers start at 1 and combo indices at 0, so a previous notch of 3
                ' selects index 2; a previous notch of 0 leaves the selection as it is.
                cboNotchAll.SelectedIndex = intSetNotch - 1
                cboNotch.Enabled = True
            End If
        End If

        intnotchAll = 0
        intFlgS = 0

        ' 有効チェック
        ReDim gintNotchOut(16)
        For i = 0 To cboNotch.Items.Count - 1
            gintNotchOut(i) = 1
        Next i

        frmMain.lstNotchOnOff.Items.Clear()

        ' intFlgS becomes 1 when the current frmMain.flexSystem row has either of these two values
        ' in column 2, and it is passed to SetNotchOnOff.
        If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "局所" Then
            intFlgS = 1
        End If

        If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "循環" Then
            intFlgS = 1
        End If

        Call SetNotchOnOff(mstrHinban, intFlgS, frmMain.lstNotchOnOff)
        ' When SetNotchOnOff lists any notches, only those are kept; an empty list leaves every
        ' cboNotch item in place.
        If frmMain.lstNotchOnOff.Items.Count > 0 Then
            For i = 0 To cboNotch.Items.Count - 1
                gintNotchOut(i) = 0
            Next i
            For i = 0 To frmMain.lstNotchOnOff.Items.Count - 1
                strS = frmMain.lstNotchOnOff.Items.Item(i).ToString
                ' Each list entry is a 1-based notch number, so entries "2" and "5" set the flags
                ' at indices 1 and 4.
                intnotchAll = CIntSafty(strS) - 1
                gintNotchOut(intnotchAll) = 1
            Next i
            ' cboNotchの要素数を減らす
            For i = cboNotch.Items.Count - 1 To 0 Step -1
                ' Removal runs from the last index down so that positions not yet visited do not
                ' shift; with five items and the list {2,5}, indices 3, 2 and 0 go, leaving the
                ' second and fifth notches.
                If gintNotchOut(i) = 0 Then cboNotch.Items.RemoveAt(i)
            Next i
        End If

        ' cboNotch takes the text of cboNotchAll, so both boxes show the same notch after
        ' filtering.
        cboNotch.Text = cboNotchAll.Text

        'コンポーネントの枚を見るために特性だけ見る
        If frmHinSelect.MintKikiType > 50 Then
            'wide
            mintSizeW = 700
            ' The width and depth are 700 by 500 when MintKikiType exceeds 50 and 250 by 250
            ' otherwise, and they are passed to ConPointSet below.
            mintSizeD = 500
        Else
            ''deep
            mintSizeW = 250
            mintSizeD = 250
        End If

        '非微生物用
        Call ConPointSet(1, mstrHinban, _
            mintSizeD, mintSizeW, _
            mintBathSizeD, mintBathSizeW, _
            mintTen_BM, mintTen_Interval, _
            mintTen_Size, mintFaceCnt_R, mintFaceCnt_L, _
            mintFaceCnt_D, mintFaceCnt_U, mintFaceCnt_C, _
            ConPointWork, ZukeiA)

        ' With a fan type set, the first connection point takes the diameter chosen in the dialog
        ' in place of the one ConPointSet produced.
        If frmMain.mintFanType > 0 Then
            ConPointWork(0).Dsize = MintDsize
        End If

        intCntWC = 1 '取排気Cnt

        ' Two named styles are registered: "emp", a plain string cell, and "bool", a centred check
        ' box; they are applied to columns 4 and 5 below.
        With flexSetuzoku.Styles.Add("emp")
            .DataType = Type.GetType("System.String")
        End With

        With flexSetuzoku.Styles.Add("bool")
            .DataType = Type.GetType("System.Boolean")
            .ImageAlign = ImageAlignEnum.CenterCenter
        End With


        ' These per-type counters end up holding how many RA, SA, WC, EA and OA rows the grid has,
        ' and DispImage receives them at the end.
        intSa = 0
        intRa = 0
        intWc = 0
        intEa = 0
        intOa = 0


        'flexにカウントをセットする
        flexSetuzoku.Rows.Count = 1

        '初品番に変わるごとにclearする
        For j = 0 To 19

            ' Only points with a positive Dsize become rows, so the 20 ConPointWork slots are
            ' packed into consecutive grid rows with the kind code in column 0 and the diameter in
            ' column 2.
            If ConPointWork(j).Dsize > 0 Then
                flexSetuzoku.Rows.Count = flexSetuzoku.Rows.Count + 1 'Fixed分はすでにカウントに入っているので
                flexSetuzoku.Item(intCntWC, 0) = ConPointWork(j).Syu
                flexSetuzoku.Item(intCntWC, 2) = ConPointWork(j).Dsize
                intCntWC = intCntWC + 1
            End If
        Next j

        ' Column 1 is filled with a running number per kind code: a kind that occurs once keeps an
        ' empty number, and when a second one appears the row just before it is given 1, so three
        ' adjacent RA rows become 1, 2 and 3.
        For intCntWC = 1 To flexSetuzoku.Rows.Count - 1

            If flexSetuzoku.Item(intCntWC, 0) = "RA" Then

                intRa = intRa + 1
                If intRa > 1 Then

                    flexSetuzoku.Item(intCntWC, 1) = intRa
                    If intRa = 2 Then
                        flexSetuzoku.Item(intCntWC - 1, 1) = intRa - 1
                    End If
                End If

            End If

            If flexSetuzoku.Item(intCntWC, 0) = "SA" Then
                intSa = intSa + 1

                If intSa > 1 Then
                    flexSetuzoku.Item(intCntWC, 1) = intSa
                    If intSa = 2 Then
                        flexSetuzoku.Item(intCntWC - 1, 1) = intSa - 1
                    End If
                End If

            End If

            If flexSetuzoku.Item(intCntWC, 0) = "WC" Then
                intWc = intWc + 1

                If intWc > 1 Then
                    flexSetuzoku.Item(intCntWC, 1) = intWc
                    If intWc = 2 Then
                        flexSetuzoku.Item(intCntWC - 1, 1) = intWc - 1
                    End If
                End If

            End If

            If flexSetuzoku.Item(intCntWC, 0) = "EA" Then
                intEa = intEa + 1

                If intEa > 1 Then
                    flexSetuzoku.Item(intCntWC, 1) = intEa
                    If intEa = 2 Then
                        flexSetuzoku.Item(intCntWC - 1, 1) = intEa - 1
                    End If
                End If

            End If

            If flexSetuzoku.Item(intCntWC, 0) = "OA" Then
                intOa = intOa + 1

                If intOa > 1 Then
                    flexSetuzoku.Item(intCntWC, 1) = intOa
                    If intOa = 2 Then
                        flexSetuzoku.Item(intCntWC - 1, 1) = intOa - 1
                    End If
                End If

            End If

        Next

        '端子台も設定するために、もう一度dataを取得しに行く
        For intCntWC = 1 To flexSetuzoku.Rows.Count - 1

            ' The kind code and number of each new row are the key used to find the matching row
            ' of flexSetuzokuBak, and the first match wins.
            strCodeH = flexSetuzoku.Item(intCntWC, 0)
            strSymbol = flexSetuzoku.Item(intCntWC, 1)

            For k = 1 To flexSetuzokuBak.Rows.Count - 1

                ' On an exact match of kind and number, columns 3 and 7 to 11 are copied back from
                ' the backup row.
                If flexSetuzokuBak.Item(k, 0) = strCodeH And flexSetuzokuBak.Item(k, 1) = strSymbol Then

                    'ItemIdxを除いた
                    flexSetuzoku.Item(intCntWC, 3) = flexSetuzokuBak.Item(k, 3)
                    flexSetuzoku.Item(intCntWC, 7) = flexSetuzokuBak.Item(k, 7)
                    flexSetuzoku.Item(intCntWC, 8) = flexSetuzokuBak.Item(k, 8)
                    flexSetuzoku.Item(intCntWC, 10) = flexSetuzokuBak.Item(k, 10)
                    flexSetuzoku.Item(intCntWC, 11) = flexSetuzokuBak.Item(k, 11)
                    flexSetuzoku.Item(intCntWC, 9) = flexSetuzokuBak.Item(k, 9)
                    Exit For

                ElseIf flexSetuzokuBak.Item(k, 0) = strCodeH Then
                    ' For RA and SA only, an unnumbered row and a row numbered 1 are treated as
                    ' the same connection, so a lone RA still takes over the settings of a
                    ' backed-up "RA 1", and the other way round.
                    If strCodeH = "RA" Or strCodeH = "SA" Then
                        If strSymbol = vbNullString Then
                            If flexSetuzokuBak.Item(k, 1) = 1 Then
                                flexSetuzoku.Item(intCntWC, 3) = flexSetuzokuBak.Item(k, 3)
                                flexSetuzoku.Item(intCntWC, 7) = flexSetuzokuBak.Item(k, 7)
                                flexSetuzoku.Item(intCntWC, 8) = flexSetuzokuBak.Item(k, 8)
                                flexSetuzoku.Item(intCntWC, 10) = flexSetuzokuBak.Item(k, 10)
                                flexSetuzoku.Item(intCntWC, 11) = flexSetuzokuBak.Item(k, 11)
                                flexSetuzoku.Item(intCntWC, 9) = flexSetuzokuBak.Item(k, 9)
                                Exit For
                            End If
                        ElseIf strSymbol = 1 Then
                            If flexSetuzokuBak.Item(k, 1) = Nothing Then
                                flexSetuzoku.Item(intCntWC, 3) = flexSetuzokuBak.Item(k, 3)
                                flexSetuzoku.Item(intCntWC, 7) = flexSetuzokuBak.Item(k, 7)
                                flexSetuzoku.Item(intCntWC, 8) = flexSetuzokuBak.Item(k, 8)
                                flexSetuzoku.Item(intCntWC, 10) = flexSetuzokuBak.Item(k, 10)
                                flexSetuzoku.Item(intCntWC, 11) = flexSetuzokuBak.Item(k, 11)
                                flexSetuzoku.Item(intCntWC, 9) = flexSetuzokuBak.Item(k, 9)
                                Exit For
                            End If
                        End If
                    End If
                End If

            Next

        Next intCntWC

        For intRow = 1 To flexSetuzoku.Rows.Count - 1

            ' A zero in column 7 leaves column 4 as a plain text cell; any other value turns it
            ' into a check box and looks up frmMain.flexPoint.
            If flexSetuzoku.Item(intRow, 7) = 0 Then
                flexSetuzoku.SetCellStyle(intRow, 4, "emp")
            Else

                flexSetuzoku.SetCellStyle(intRow, 4, "bool")
                For j = 1 To frmMain.flexPoint.Rows.Count - 1

                    ' A flexPoint row matches when its column 0 equals column 7 and its column 8
                    ' equals column 6; column 3 takes flexPoint column 6, shown as "その他" when that
                    ' is 999, and columns 10 and 11 take flexPoint columns 3 and 4.
                    If frmMain.flexPoint.Item(j, 0) = flexSetuzoku.Item(intRow, 7) And frmMain.flexPoint.Item(j, 8) = flexSetuzoku.Item(intRow, 6) Then
                        If frmMain.flexPoint.Item(j, 6) = 999 Then
                            flexSetuzoku.Item(intRow, 3) = "その他"
                        Else
                            flexSetuzoku.Item(intRow, 3) = frmMain.flexPoint.Item(j, 6)
                        End If
                        flexSetuzoku.Item(intRow, 10) = frmMain.flexPoint.Item(j, 3)
                        flexSetuzoku.Item(intRow, 11) = frmMain.flexPoint.Item(j, 4)
                        Exit For
                    End If

                Next
            End If
        Next

        ' This is called only after the grid rows are built, numbered and restored for the new
        ' part.
        SetSetuzokuIni(mstrHinban)

        '----------------------------------------
        '同一品番が設定されている場合は、「.INI」ファイルからSW品番を取得する。

        Dim strKumiHinban As String = ""
        Dim strMainHinban As String
        Dim strSwHinban_INI As String
        Dim intSwHinbanloop As Short
        strMainHinban = GetMainPN(mstrHinban)

        strSwHinban_INI = getSWHinban_INI(strMainHinban)

        ' The SW label and combo are shown only when the INI lookup for the main part returns a
        ' non-blank value.
        If Trim(strSwHinban_INI) <> "" Then

            lblSW.Visible = True
            cboSW.Visible = True

        Else

            lblSW.Visible = False
            cboSW.Visible = False

        End If
        '----------------------------------------
        strSWhinmei = mstrSWHinban
        intFlgW = 0
        If cboSW.Visible Then

            setSWHinban_List(strMainHinban, cboSW)
            For i = 0 To cboSW.Items.Count - 1

                If cboSW.Items.Item(i) = strSWhinmei Then

                    cboSW.SelectedIndex = i
                    intFlgW = 1
                    Exit For

                End If

            Next

            ' If the earlier choice is not in the list, the INI default is selected and stored; if
            ' neither is found, the selection and mstrSWHinban keep their previous state.
            If intFlgW = 0 Then

                For i = 0 To cboSW.Items.Count - 1

                If cboSW.Items.Item(i) = strSwHinban_INI Then

                    cboSW.SelectedIndex = i
                    mstrSWHinban = strSwHinban_INI
                    Exit For

                End If

            Next


            End If

        Else

            ' A hidden SW combo means the part has no SW variant, so any earlier SW choice is
            ' dropped.
            mstrSWHinban = ""

        End If

        '----------------------------------------
        If frmMain.mintFanType > 0 Then
            'フードの品番表示 ※品番取得方法はDUCTと同様にしてみた。
            Dim intRcnt As Short
            Dim intQflg As Short
            Dim strHood_Hinban As String
            strHood_Hinban = ""
            intRcnt = -1
            intQflg = -1

            ' The hood button is enabled only when GetNonDuctHood returns a non-empty part number.
            strHood_Hinban = GetNonDuctHood(Me.mstrHinban)


            lblHoodHinban.Text = strHood_Hinban

            If Me.lblHoodHinban.Text = "" Then
                cmdHood.Enabled = False
            Else
                cmdHood.Enabled = True
            End If
            intRow = frmMain.flexSystem.Row

            intTemp = 1
            ' Rows 1 to 3 of column 1 in flexInQ are reset to zero on every part change.
            flexInQ.Item(1, intTemp) = 0
            flexInQ.Item(2, intTemp) = 0
            flexInQ.Item(3, intTemp) = 0

            ' With no hood, the connection grid is cut back to its header row, discarding the rows
            ' built above.
            If cmdHood.Enabled = False Then

                flexSetuzoku.Rows.Count = 1

            Else

                If frmMain.flexSystem.Item(intRow, 31) = 1 Then ' 副吹き出し設定の場合はダクト対象外
                Else

                    If Me.MintKikiType = 23 Or Me.MintKikiType = 24 Then
                    Else

                        Dim intEco As Short
                        intEco = 0

                        If gIni.intEcoMode = 1 Then
                            '価格モードだった場合、エコモードを設定
                            intEco = 1
                        ElseIf Me.MintKikiType = 9 Then
                            '創イチだったら、エコモードを設定
                            intEco = 1
                        End If


                        ' A grid holding exactly one data row (two rows with the header) is cut
                        ' back to the header, whether or not eco mode then adds its own row.
                        If Me.flexSetuzoku.Rows.Count = 2 Then
                            Me.flexSetuzoku.Rows.Count = 1
                        End If

                        If intEco = 1 Then

                            Dim intInOut As Short
                            Dim intNaigai As Short

                            flexSetuzoku.Rows.Count = flexSetuzoku.Rows.Count + 1
                            intCntWC = flexSetuzoku.Rows.Count - 1

                            ' GetInOut results 1 and 3 make the added row an OA row; every other
                            ' result makes it EA.
                            intInOut = GetInOut(Me.mintKikiFlg_N)

                            Select Case intInOut
                                Case 1, 3
                                    flexSetuzoku.Item(intCntWC, 0) = "OA"
                                Case Else
                                    flexSetuzoku.Item(intCntWC, 0) = "EA"
                            End Select
                            flexSetuzoku.Item(intCntWC, 2) = Me.MintDsize
                            flexSetuzoku.Item(intCntWC, 6) = 1
                            '自動設定のデータは，接続性を持たないので，
                            '設定できるようにする
                            flexSetuzoku.Item(intCntWC, 7) = 9999
                            flexSetuzoku.Item(intCntWC, 8) = 0
                            flexSetuzoku.Item(intCntWC, 9) = ""

                            flexSetuzoku.SetCellStyle(intCntWC, 5, "bool")
                            If flexSetuzoku.Item(intCntWC, 7) = 9999 Then
                                flexSetuzoku.Item(intCntWC, 5) = True
                            End If

                        End If

                    End If

                End If

            End If

        End If

        ' The counts come from the numbering pass, so the row appended in eco mode is not included
        ' in intEa or intOa.
        Call DispImage(1, intRa, intSa, intEa, intOa, intWc)
        OK_Button.Focus()

    End Sub

End Class
