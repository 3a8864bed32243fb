' Fills the property dialog for the drawing symbol selected in basZumen.mcolZukeis, but only when
' the form's Tag is "Initialize". The Tag changes to "InitStart" at once and to "" at the end, so
' other activations do nothing. The symbol's comma-separated strStrings gives a component ID,
' which locates the main-body row Fx in frmMain.flexSystem and the component row Fy in
' frmMain.flexBuzai. From those rows and frmMain.flexPoint it builds the connection grid
' flexSetuzoku and its backup, the notch combos, floor and room, hood and airflow, and the SW
' list. It also leaves results in module fields, basZumen globals and, for some units,
' basSplineYuatu globals.
Option Strict Off
Option Explicit On

Partial Public Class frmPropD
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Runs on every activation, but the Tag test below lets the body run only during
	''' initialization. Most locals are scratch values, and several (Fx, j, ii, int2, int21) are
	''' reused for unrelated purposes as the method goes on.
	''' </summary>
	Private Sub frmPropD_Activated(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.Activated
		'===================================================================================
		'　処理概要　：Activated時の処理
		'===================================================================================

		Dim ii As Short
		Dim hh As Short
		Dim i, j, k As Short
		Dim Fx, Fy, Ft As Short
		Dim intSplitCnt As Short
		Dim str1 As String
		Dim strWork As String
		Dim strArray() As String
		Dim pZkei As Zukei = Nothing
		Dim int2 As Short
		Dim Ix1 As Short
		Dim int15, int16 As Short
		Dim int18 As Short, kfs As Short
		Dim int19, int21, int22 As Short
		Dim intInOut As Short
		Dim s1 As Single
		Dim sng1 As Single
		Dim sng2 As Single
		Dim sng3 As Single
		Dim sng5 As Single
		Dim strSonota, strMeyear As String
		Dim tmpstrPa, aaaa As String
		Dim FanQ As Single
		Dim FanQOrg As Single
		Dim JJ5 As Short
		Dim Column As Short
		Dim C1X As Short
		Dim styEmplow As C1.Win.C1FlexGrid.CellStyle
		Dim tmpmainpn As String
		Dim intApplyKbn As Short
		Dim intRetValue As Short
		Dim intZDRD, intADSize As Short
		Dim swhin As String
		Dim ret As Short
		Dim oStyle As C1.Win.C1FlexGrid.CellStyle
		Dim intWC As Short
		Dim intRA As Short
		Dim intSA As Short
		Dim intEA As Short
		Dim intOA As Short
		Dim strBuf As String
		Dim intRoomID As Short
		Dim bln6 As Boolean
		Dim intEHDflg As Short
		Dim intRecNo As Short
		Dim intBuzaiIndex As Short
		Dim intGetInOutHood As Short
		Dim intKuuatuKbn As Short
		Dim intChk As Short
		Dim intKaijokaS As Short
		Dim intsel, intssel As Short
		Dim strssel As String
		Dim strNotch, strNotchLocal As String

		' Holds one on/off flag per notch position, indexes 0 to 16 after the ReDim. The flags
		' decide which entries are removed from cboNotch and cboNotch_L.
		Dim aryNotch() As Short

		Dim intNotchWork1 As Short
		Dim intNotchWork2 As Short

		' These resets matter because Fx and the per-kind counters intRA to intOA are read after
		' the main block. If the symbol string has too few fields, they keep these zeros.
		strWork = ""
		' Starts as a zero-length array rather than Nothing, so strArray is a valid array before
		' SplitStringByDelimiter fills it.
		strArray = New String(-1) {}
		s1 = 0
		intInOut = 0
		Fx = 0
		str1 = ""
		j = 0
		Column = 0
		intSA = 0
		intRA = 0
		int16 = 0
		int15 = 0
		intWC = 0
		ii = 0
		intEA = 0
		intOA = 0

		If Me.Tag = "Initialize" Then
			' The Tag is changed before any work is done. An activation raised while
			' initialization is still running no longer matches "Initialize", so it does not enter
			' this block again.
			Me.Tag = "InitStart"

			Call InitiailizeControl()

			'図面コレクションによるループ
			For Each pZkei In basZumen.mcolZukeis
				'選択判定
                If pZkei.blnSelect = True Then
                    ' Exit For stops on the first symbol whose blnSelect is True, leaving pZkei on
                    ' it for the split of its strStrings below.
                    Exit For

                End If
			Next

			'ドロップダウンリストボックスの設定
            cboRoom.Items.Clear()
            ' lstRoomIDNew is filled in step with the room names added to cboRoom, and an index
            ' found in it is later used as cboRoom.SelectedIndex. When the form's own lstRoom0 is
            ' empty, the direct-input entry is added to it and ID 0 is added to lstRoomIDNew.
            lstRoomIDNew.Items.Clear()
            hh = 1
            If lstRoom0.Items.Count = 0 Then
                lstRoom0.Items.Add(" （直接入力）")
                lstRoomIDNew.Items.Add(0)

            End If

            ' frmMain.lstRoom0 and lstRoomID0 are control arrays indexed from 0, hence hh - 1. The
            ' lists for areas 1 to gintMaxAreaNo are appended in order, and the names from
            ' lstRoom1 follow them.
            For hh = 1 To gintMaxAreaNo
                For ii = 0 To frmMain.lstRoom0(hh - 1).Items.Count - 1
                    cboRoom.Items.Add(frmMain.lstRoom0(hh - 1).Items.Item(ii).ToString)
                    lstRoomIDNew.Items.Add(frmMain.lstRoomID0(hh - 1).Items.Item(ii).ToString)

                Next ii
            Next hh

            For ii = 0 To frmMain.lstRoom1.Items.Count - 1
                cboRoom.Items.Add(frmMain.lstRoom1.Items.Item(ii).ToString)
                lstRoomIDNew.Items.Add(frmMain.lstRoomID1.Items.Item(ii).ToString)

            Next ii


            ' SplitStringByDelimiter returns the field count. Fields used below by position are: 1
            ' symbol code, 2 equipment type, 3 title, 5 main body ID, 6 component ID, 7 part
            ' number and 9 default notch. With fewer than two fields the whole setup below is
            ' skipped.
            intSplitCnt = SplitStringByDelimiter(pZkei.strStrings, strArray, ",")

            '設定項目の設定
            If intSplitCnt > 1 Then
                '表題・タイトルにシンボル名を表示
                strWork = strArray(3) & " 品番：" & strArray(7)
                Me.Text = String.Format("{0} の情報", strWork)

                strWork = ""

                'Scale_Sが設定されている図面については、シンボル描画倍率を表示(2016/10/20)
                If pZkei.Scale_S = 0 Then
                    ' A Scale_S of 0 is shown as 1 倍; any other value is shown as it is, e.g. 1.5
                    ' gives "1.5 倍".
                    strWork = "1 倍"
                Else
                    strWork = CStr(pZkei.Scale_S) & " 倍"
                End If
                Me.Text = Me.Text & "　　　　（シンボル描画倍率：" & strWork & "）"


                ' These module fields are the keys the rest of the form works from. dintBuzaiID is
                ' the value searched for in column 9 of flexSystem and column 2 of flexBuzai.
                basSetDuctA.mintHontaiID = CShort(strArray(5))      '本体ID
                dintBuzaiID = CShort(strArray(6))       '部材No.
                lblHinban.Text = strArray(7)        '品番
                lblHinban.Tag = strArray(7)
                mstrHinban = strArray(7)        'モジュール変数に設定
                MintKikiType = CShort(strArray(2))  '機器種別
                MstrKigou = strArray(1)             '記号(2016/09/23)
                mintKikiFlg_N = GetKikiFlg_N(mstrHinban)    '機器フラグ（標準）の取得

                ' FindRow searches from row 1 for a full-cell, case-insensitive match without
                ' wrapping, and returns the main-body row for this component. Making it the grid's
                ' current Row matters, because later steps read frmMain.flexSystem.Row instead of
                ' Fx.
                Fx = CShort(frmMain.flexSystem.FindRow(CStr(dintBuzaiID), 1, 9, False, True, False))
                frmMain.flexSystem.Row = Fx
                MintDsize = CShort(frmMain.flexSystem.Item(Fx, 4))  'ダンサイズ
                ' Fy is the component's row in flexBuzai; the floor, room, louver, SW and hood
                ' lookups use it. The colour, however, is read from flexSystem column 22 of row
                ' Fx.
                Fy = CShort(frmMain.flexBuzai.FindRow(CStr(dintBuzaiID), 1, 2, False, True, False))
                frmMain.flexBuzai.Row = Fy
                MstrColor = CStr(frmMain.flexSystem.Item(Fx, 22))  '色
                lblHinban.Text = lblHinban.Text & MstrColor
                lblColor.Text = MstrColor


                '=======================================================================================================================
                '   記号が A,G,H,E,F,a の場合はFG品番を設定し、それ以外はクリアする
                '=======================================================================================================================
                Select Case strArray(1)
                    ' For symbol codes A, G, H, E, F and a, the symbol's own part number, code and
                    ' type become the basZumen GF values. Any other code clears them, so values
                    ' from a previously opened symbol do not linger. The hood step further down
                    ' may overwrite them again.
                    Case "A", "G", "H", "E", "F", "a"
                        basZumen.mstrGFHinban = strArray(7)      'FG品番の設定(2016/04/30)
                        basZumen.mstrGFKigou = strArray(1)       'FG記号(2016/09/23)
                        basZumen.mintGFKikiType = CShort(pZkei.lngKikiType)      'FG機器種別(2016/09/23)
                    Case Else
                        basZumen.mstrGFHinban = ""      'FG品番の設定(2016/04/30)
                        basZumen.mstrGFKigou = ""       'FG記号(2016/09/23)
                        basZumen.mintGFKikiType = 0     'FG機器種別(2016/09/23)
                End Select


                strWork = ""
                ' mstrLVHinban is taken from flexBuzai column 27, with spaces trimmed, before
                ' SetLouverDisp is called.
                mstrLVHinban = Trim(frmMain.flexBuzai.Item(Fy, 27))  '28列=Lovuer&VD

                Call SetLouverDisp()

                ' Reset here because chkZetaHand, called in the hood step, must run before
                ' mintZetaHand decides between txtZeta and lblP.
                mintZetaHand = 0

                str1 = CStr(frmMain.flexSystem.Item(Fx, 12))       '部材名
                lblHinban.Text = lblHinban.Text & vbCrLf & "  " & str1
                Ft = CShort(frmMain.flexSystem.Item(Fx, 11))       '部材フラグ
                ' The defaults of area 1 and apply code 51 stay in force for the four fixed kinds
                ' below; only the last branch changes them.
                mintAreaNo = 1
                mintApplyKbn = 51
                ' For the fixed kinds 局所, 空調, 循環 and PAC, the category combo is disabled with that
                ' single item. cboRoom is rebuilt only from the form's lstRoom0, dropping the
                ' names copied from frmMain above, and txtRoom stays editable.
                If frmMain.flexSystem.Item(Fx, 2) = "局所" Then
                    '端末は固定で局所として設定・表示
                    cboKobetu.Enabled = False
                    cboKobetu.Items.Add("局所")
                    cboKobetu.Text = "局所"
                    'リストに値があるときのみ表示
                    cboRoom.Items.Clear()
                    For ii = 0 To lstRoom0.Items.Count - 1
                        cboRoom.Items.Add(lstRoom0.Items.Item(ii).ToString)
                    Next ii
                    txtRoom.Enabled = True

                ElseIf frmMain.flexSystem.Item(Fx, 2) = "空調" Then
                    '端末は固定で空調として設定・表示
                    cboKobetu.Enabled = False
                    cboKobetu.Items.Add("空調")
                    cboKobetu.Text = "空調"
                    'リストに値があるときのみ表示
                    cboRoom.Items.Clear()
                    For ii = 0 To lstRoom0.Items.Count - 1
                        cboRoom.Items.Add(lstRoom0.Items.Item(ii).ToString)
                    Next ii
                    txtRoom.Enabled = True

                ElseIf frmMain.flexSystem.Item(Fx, 2) = "循環" Then
                    '端末は固定で循環として設定・表示
                    cboKobetu.Enabled = False
                    cboKobetu.Items.Add("循環")
                    cboKobetu.Text = "循環"
                    'リストに値があるときのみ表示
                    cboRoom.Items.Clear()
                    For ii = 0 To lstRoom0.Items.Count - 1
                        cboRoom.Items.Add(lstRoom0.Items.Item(ii).ToString)
                    Next ii
                    txtRoom.Enabled = True

                ElseIf frmMain.flexSystem.Item(Fx, 2) = "PAC" Then
                    '端末は固定でPACとして設定・表示
                    cboKobetu.Enabled = False
                    cboKobetu.Items.Add("PAC")
                    cboKobetu.Text = "PAC"
                    'リストに値があるときのみ表示
                    cboRoom.Items.Clear()
                    For ii = 0 To lstRoom0.Items.Count - 1
                        cboRoom.Items.Add(lstRoom0.Items.Item(ii).ToString)
                    Next ii
                    txtRoom.Enabled = True

                Else
                    ' For an editable category, column 10 of flexSystem decides. A value of 1
                    ' selects the first entry and uses area 0 with apply code 2.
                    cboKobetu.Enabled = True
                    MintKobetu = CShort(frmMain.flexSystem.Item(Fx, 10))  '固定変更区分
                    If MintKobetu = 1 Then
                        cboKobetu.SelectedIndex = 0     '2017.08.18追加
                        mintAreaNo = 0
                        mintApplyKbn = 2
					Else
                        ' An apply code above 50 encodes the area as code minus 50, e.g. 53
                        ' selects combo index 3 and area 3. If the area exceeds gintMaxAreaNo, it
                        ' falls back to 51 (area 1). A code of 50 or less selects index 1 and area
                        ' 1, but is stored unchanged in mintApplyKbn.
                        intApplyKbn = CIntSafty(frmMain.flexBuzai.Item(Fy, basSetDuctA.BuzaiIndex.ApplyKbn))    '2016.09.13
                        If intApplyKbn > 50 Then
                            If (intApplyKbn - 50) > gintMaxAreaNo Then
                                '仮に大きな室数なら1を設定
                                cboKobetu.SelectedIndex = 1     '2017.08.18追加
                                mintAreaNo = 1
                                intApplyKbn = 51

                            Else

                                cboKobetu.SelectedIndex = (intApplyKbn - 50)
                                mintAreaNo = CShort(intApplyKbn - 50)
                            End If

                        Else
                            cboKobetu.SelectedIndex = 1     '2017.08.18追加
                            mintAreaNo = 1
                        End If

                        mintApplyKbn = intApplyKbn

                    End If

                End If
                j = 1

                '列スタイルの追加（emp）,(前セルが0の時は入力不能とする
                oStyle = flexSetuzoku.Styles.Add("emp")
                ' Two named cell styles are created: "emp" makes a cell plain text and "bool"
                ' makes it a centred checkbox. Columns 8, 9 and 10 of flexSetuzoku are switched
                ' between them row by row.
                oStyle.DataType = GetType(String)

                'チェックボックス
                styEmplow = flexSetuzoku.Styles.Add("bool")
                styEmplow.DataType = GetType(Boolean)
                styEmplow.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

                '天井パイプのフラグを取得する(2:天井パイプ OR 1:通常BOXまたはNON)
                intRetValue = IsZiaTen(GetKikiFlg_N(mstrHinban))


                ' Copies each flexPoint row whose column 0 equals dintBuzaiID into a new last row
                ' of flexSetuzoku. The columns are remapped as 5→0 (the kind, such as RA or SA),
                ' 6→2, 11→3, 12→4, 1→11, 7→12, 8→13 and 9→14.
                For k = 1 To (frmMain.flexPoint.Rows.Count - 1)
                    '部材ＩＤチェック
                    If frmMain.flexPoint.Item(k, 0) = dintBuzaiID Then
                        ' The row count grows by one and j takes the new last index, so rows are
                        ' appended after whatever rows InitiailizeControl left in place.
                        flexSetuzoku.Rows.Count = flexSetuzoku.Rows.Count + 1
                        j = flexSetuzoku.Rows.Count - 1

                        flexSetuzoku.Item(j, 0) = frmMain.flexPoint.Item(k, 5)

                        ' When IsZiaTen returns 1 for this part, an OA point is shown as RA. The
                        ' numbering below still tests flexPoint column 5, so such a point is still
                        ' counted as OA.
                        If intRetValue = 1 Then
                            If flexSetuzoku.Item(j, 0) = "OA" Then
                                flexSetuzoku.Item(j, 0) = "RA"
                            End If
                        End If

                        flexSetuzoku.Item(j, 2) = frmMain.flexPoint.Item(k, 6)
                        flexSetuzoku.Item(j, 3) = frmMain.flexPoint.Item(k, 11)

                        flexSetuzoku.Item(j, 4) = frmMain.flexPoint.Item(k, 12)
                        flexSetuzoku.Item(j, 11) = frmMain.flexPoint.Item(k, 1)
                        flexSetuzoku.Item(j, 12) = frmMain.flexPoint.Item(k, 7)
                        flexSetuzoku.Item(j, 13) = frmMain.flexPoint.Item(k, 8)
                        flexSetuzoku.Item(j, 14) = frmMain.flexPoint.Item(k, 9)
                        '順番設定
                        If frmMain.flexPoint.Item(k, 5) = "RA" Then
                            ' Rows of one kind get a number in column 1 only once a second row of
                            ' that kind appears. At the second, the current row gets 2 and the row
                            ' just above gets 1. For example, three consecutive RA rows read 1, 2,
                            ' 3, while a lone RA stays blank. The same scheme repeats for SA, WC,
                            ' EA and OA.
                            intRA = intRA + 1
                            If intRA > 1 Then
                                flexSetuzoku.Item(j, 1) = intRA
                                If intRA = 2 Then
                                    flexSetuzoku.Item(j - 1, 1) = intRA - 1
                                End If
                            End If
                        End If
                        If frmMain.flexPoint.Item(k, 5) = "SA" Then
                            intSA = intSA + 1
                            If intSA > 1 Then
                                flexSetuzoku.Item(j, 1) = intSA
                                If intSA = 2 Then
                                    flexSetuzoku.Item(j - 1, 1) = intSA - 1
                                End If
                            End If
                        End If
                        If frmMain.flexPoint.Item(k, 5) = "WC" Then
                            intWC = intWC + 1
                            If intWC > 1 Then
                                flexSetuzoku.Item(j, 1) = intWC
                                If intWC = 2 Then
                                    flexSetuzoku.Item(j - 1, 1) = intWC - 1
                                End If
                            End If
                        End If
                        If frmMain.flexPoint.Item(k, 5) = "EA" Then
                            intEA = intEA + 1
                            If intEA > 1 Then
                                flexSetuzoku.Item(j, 1) = intEA
                                If intEA = 2 Then
                                    flexSetuzoku.Item(j - 1, 1) = intEA - 1
                                End If
                            End If
                        End If
                        If frmMain.flexPoint.Item(k, 5) = "OA" Then
                            intOA = intOA + 1
                            If intOA > 1 Then
                                flexSetuzoku.Item(j, 1) = intOA
                                If intOA = 2 Then
                                    flexSetuzoku.Item(j - 1, 1) = intOA - 1
                                End If
                            End If
                        End If
                        j = j + 1
                    End If
                Next

                ' Connection rows start at row 2, so a count of 2 means none were added. In that
                ' case, or when the first connection row's DsizeW is 0 or less, column 2 is shown
                ' at 1.5 times mintDsizeDispW (40 gives 60) and columns 3 and 4 are hidden.
                ' Otherwise the reverse applies.
                If flexSetuzoku.Rows.Count = 2 Then
                    flexSetuzoku.Cols(2).WidthDisplay = CInt(mintDsizeDispW * 1.5)
                    flexSetuzoku.Cols(3).WidthDisplay = 0
                    flexSetuzoku.Cols(4).WidthDisplay = 0
                Else
                    If CIntSafty(flexSetuzoku.Item(2, SetuzokuIndex.DsizeW)) > 0 Then
                        flexSetuzoku.Cols(2).WidthDisplay = 0
                        flexSetuzoku.Cols(3).WidthDisplay = mintDsizeDispW
                        flexSetuzoku.Cols(4).WidthDisplay = mintDsizeDispW
                    Else
                        flexSetuzoku.Cols(2).WidthDisplay = CInt(mintDsizeDispW * 1.5)
                        flexSetuzoku.Cols(3).WidthDisplay = 0
                        flexSetuzoku.Cols(4).WidthDisplay = 0
                    End If
                End If


                '相手の設定
                For j = 2 To (flexSetuzoku.Rows.Count - 1)
                    ' Column 12 holds the partner component ID, and 0 or 9999 leaves column 8 as
                    ' plain text. Otherwise column 8 becomes a checkbox and the partner's
                    ' flexPoint row is looked up: column 0 must equal column 12 and column 8 must
                    ' equal this row's column 11. Only the first match is used.
                    If flexSetuzoku.Item(j, 12) = 0 Or flexSetuzoku.Item(j, 12) = 9999 Then
                        flexSetuzoku.SetCellStyle(j, 8, "emp")
                    Else
                        flexSetuzoku.SetCellStyle(j, 8, "bool")

                        For k = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint.Item(k, 0) = flexSetuzoku.Item(j, 12) And frmMain.flexPoint.Item(k, 8) = flexSetuzoku.Item(j, 11) Then
                                ' A partner kind code of 999 is shown as "その他" rather than as the
                                ' number.
                                If frmMain.flexPoint.Item(k, 6) = 999 Then
                                    '相手機器がその他の場合
                                    flexSetuzoku.Item(j, 5) = "その他"
                                Else
                                    flexSetuzoku.Item(j, 5) = frmMain.flexPoint.Item(k, 6)
                                End If

                                'Ｄsize       2016.05
                                int22 = CIntSafty(frmMain.flexPoint.Item(k, PointIndex.DsizeW))
                                ' The partner's columns 11 and 12 are copied into 6 and 7 only
                                ' when its DsizeW is above 0; otherwise those cells stay empty.
                                If int22 > 0 Then
                                    flexSetuzoku.Item(j, 6) = frmMain.flexPoint.Item(k, 11)
                                    flexSetuzoku.Item(j, 7) = frmMain.flexPoint.Item(k, 12)
                                End If

                                ' Partner columns 3 and 4 are copied into 15 and 16 whatever its
                                ' size.
                                flexSetuzoku.Item(j, 15) = frmMain.flexPoint.Item(k, 3)
                                flexSetuzoku.Item(j, 16) = frmMain.flexPoint.Item(k, 4)
                                Exit For
                            End If
                        Next
                    End If
                Next
                '================================================================================================
                '外径ディフォルト値の表示(2016/08/29)
                '================================================================================================
                If flexSetuzoku.Rows.Count = 2 Then
                    ' The same visibility rule applies to the partner columns 5 to 7. Columns 6
                    ' and 7 are shown when any row's AiteDsizeW is above 0 or the first row's
                    ' DsizeW is. Column 5 is then shown only if some AiteDsize is above 0. For
                    ' example, one partner with a width and none with AiteDsize leaves column 5
                    ' hidden and 6 and 7 at mintDsizeDispW.
                    flexSetuzoku.Cols(5).WidthDisplay = CInt(mintDsizeDispW * 1.5)
                    flexSetuzoku.Cols(6).WidthDisplay = 0
                    flexSetuzoku.Cols(7).WidthDisplay = 0
                Else

                    intZDRD = 0
                    intADSize = 0
                    For j = 2 To (flexSetuzoku.Rows.Count - 1)

                        int21 = CIntSafty(flexSetuzoku.Item(j, SetuzokuIndex.AiteDsizeW))
                        If int21 > 0 Then
                            intADSize = 1
                        End If

                        int21 = CIntSafty(flexSetuzoku.Item(j, SetuzokuIndex.AiteDsize))
                        If int21 > 0 Then
                            intZDRD = 1
                        End If

                    Next j

                    int22 = CIntSafty(flexSetuzoku.Item(2, SetuzokuIndex.DsizeW))
                    If int22 > 0 Then
                        intADSize = 1
                    End If

                    If intADSize = 1 Then
                        '追加時すでに設定されている場合（外部入力等）

                        If intZDRD = 1 Then
                            flexSetuzoku.Cols(5).WidthDisplay = CInt(mintDsizeDispW * 1.5)
                        Else
                            '初期状態で相手側が0なら非表示にする
                            flexSetuzoku.Cols(5).WidthDisplay = 0
                        End If
                        flexSetuzoku.Cols(6).WidthDisplay = mintDsizeDispW
                        flexSetuzoku.Cols(7).WidthDisplay = mintDsizeDispW

                    Else

                        flexSetuzoku.Cols(5).WidthDisplay = CInt(mintDsizeDispW * 1.5)
                        flexSetuzoku.Cols(6).WidthDisplay = 0
                        flexSetuzoku.Cols(7).WidthDisplay = 0
                    End If
                End If
                '================================================================================================

                '接続情報のバックアップ
                flexSetuzokuBak.Rows.Count = flexSetuzoku.Rows.Count
                ' Takes a cell-by-cell snapshot of flexSetuzoku as loaded, with the same
                ' dimensions. Copying starts at row 1, so row 0 is not copied.
                flexSetuzokuBak.Cols.Count = flexSetuzoku.Cols.Count
                For j = 1 To (flexSetuzoku.Rows.Count - 1)
                    For Column = 0 To flexSetuzoku.Cols.Count - 1
                        flexSetuzokuBak.Item(j, Column) = flexSetuzoku.Item(j, Column)
                    Next
                Next

                'パイプ径情報取得部(INI)
                Ix1 = 0
                ' Ix1 is zeroed before the call. int16, as it stands afterwards, is the notch
                ' setting passed to all three SetNotch calls and later to GetNonDuctQ.
                Call GetNotch_Calc_Setting(mstrHinban, Ix1, int16)


                '選択ノッチの取得(計算・表示)
                int15 = CShort(strArray(9))
                ' The notch from the symbol string is replaced by flexSystem column 21 when the
                ' current row's SelectNotch value is above 0. The current row was set to Fx
                ' earlier.
                If CIntSafty(frmMain.flexSystem.Item(frmMain.flexSystem.Row, HontaiIndex.SelectNotch)) > 0 Then
                    int15 = CShort(frmMain.flexSystem.Item(frmMain.flexSystem.Row, 21))
                End If

                'ノッチのコンボボックス設定(計算・表示)
                cboNotch.Items.Clear()
                ' All three combos receive the same full list. cboNotchAll keeps it intact while
                ' cboNotch and cboNotch_L are pruned below, so cboNotchAll is used to translate
                ' between an entry's text and its position in the full list.
                cboNotch_L.Items.Clear()
                cboNotchAll.Items.Clear()

                Call SetNotch(int16, cboNotch)
                Call SetNotch(int16, cboNotch_L)
                Call SetNotch(int16, cboNotchAll)

                '初期値の設定
                If cboNotchAll.SelectedIndex = -1 Then
                    ' If SetNotch left cboNotchAll without a selection, the main notch combo is
                    ' disabled. Otherwise a positive notch number selects index notch - 1, e.g.
                    ' notch 3 gives index 2. For IsGyoumu10 units the selection is made later from
                    ' lstNotch10 instead.
                    cboNotch.Enabled = False

                Else
                    If int15 > 0 Then
                        If IsGyoumu10(mintKikiFlg_N) = 1 Then

                            '業務用＋潜熱の場合、「地方の制御」と「４方向ノッチ」を合わせる必要は無い

                        Else
                            cboNotchAll.SelectedIndex = int15 - 1
                        End If
                    End If
                End If


                'ノッチのＯＮ／ＯＦＦ設定(計算・表示)
                intNotchWork1 = 0
                ' kfs becomes 1 for the fixed kinds 局所, 空調, 循環 and PAC, and stays 0 otherwise. It
                ' is passed to SetNotchOnOff and later decides whether the local-switch controls
                ' are shown. aryNotch starts with every cboNotch position on.
                kfs = 0
                ReDim aryNotch(16)

                For ii = 0 To (cboNotch.Items.Count - 1)
                    aryNotch(ii) = 1
                Next ii

                'lstNotchOnOff の初期化
                frmMain.lstNotchOnOff.Items.Clear()

                If (frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2)) = "局所" Then  '2017.1.29
                    kfs = 1
                End If

                If (frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2)) = "空調" Then  '2017.1.29
                    kfs = 1
                End If

                If (frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2)) = "循環" Then  '2017.1.29
                    kfs = 1
                End If

                If (frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2)) = "PAC" Then  '2017.1.29
                    kfs = 1
                End If

                ' SetNotchOnOff fills the shared frmMain.lstNotchOnOff with the allowed notch
                ' numbers, counted from 1. An empty result leaves cboNotch untouched; otherwise
                ' only the listed positions stay on.
                Call SetNotchOnOff(mstrHinban, kfs, frmMain.lstNotchOnOff)
                If (frmMain.lstNotchOnOff.Items.Count) > 0 Then
                    'aryNotch初期化
                    For ii = 0 To (cboNotch.Items.Count - 1)
                        aryNotch(ii) = 0   'Off値で初期化する
                    Next ii

                    '初期化は終わった：設定されているモノを検索
                    For C1X = 0 To (frmMain.lstNotchOnOff.Items.Count - 1)
                        ' Each listed number n turns on aryNotch(n - 1), converting the 1-based
                        ' notch number to a combo index.
                        intNotchWork1 = CIntSafty(frmMain.lstNotchOnOff.Items(C1X).ToString) - 1

                        aryNotch(intNotchWork1) = 1    '該当するものにON値を設定
                    Next C1X

                    '下から要素数を減らしていく
                    For C1X = (cboNotch.Items.Count - 1) To 0 Step -1

                        ' Removal runs from the last index down, so removing an item does not
                        ' shift the positions still to be checked. For example, four notches with
                        ' the list {1, 3} give flags 1,0,1,0; index 3 and then index 1 are
                        ' removed, leaving the first and third notches.
                        If aryNotch(C1X) = 0 Then
                            'AryNotchが0の場合
                            cboNotch.Items.RemoveAt(C1X)
                        End If

                    Next C1X
                End If
                ' The selection made in the full list is carried over by text, because the pruned
                ' combo's indexes no longer line up with cboNotchAll's.
                cboNotch.Text = cboNotchAll.Text

                '潜熱対応 2016/10/21
                strNotch = ""
                ' strNotch will keep the main unit's SA/RA notch code, which is passed to
                ' setCombo_L12 further down. strNotchLocal will keep the local-switch code.
                strNotchLocal = ""

                If IsGyoumu10(mintKikiFlg_N) = 1 Then
                    ' For IsGyoumu10 units, SetNotch10 rebuilds the entries, and lstNotch10 holds
                    ' a code for each entry at the same index. The code is the SA notch then the
                    ' RA notch as two digits each, e.g. SA 2 and RA 3 give "0203". The first
                    ' matching index is selected; without a match the selection is left as it was.
                    Call SetNotch10(cboNotch, cboNotchAll, lstNotch10, frmMain.lstNotchOnOff, mintKikiFlg_N, kfs)

                    intsel = 0
                    intssel = 0
                    strssel = ""

                    ' This repeats the earlier search, so Fx again names the main-body row.
                    Fx = CShort(frmMain.flexSystem.FindRow(CStr(dintBuzaiID), 1, 9, False, True, False))

                    intssel = CIntSafty(frmMain.flexSystem.Item(Fx, HontaiIndex.SASelectNotch))        'SAノッチ
                    intsel = CIntSafty(frmMain.flexSystem.Item(Fx, HontaiIndex.RASelectNotch))        'RAノッチ

                    strssel = Format(intssel, "00") & Format(intsel, "00")
                    strNotch = strssel

                    For ii = 0 To (lstNotch10.Items.Count - 1)
                        If lstNotch10.Items.Item(ii) = strssel Then
                            cboNotch.SelectedIndex = ii
                            Exit For
                        End If
                    Next ii

                End If


                '地方コントロールスイッチによる2ステージ目ノッチの設定（計算・表示）

                Fx = CShort(frmMain.flexSystem.FindRow(CStr(dintBuzaiID), 1, 9, False, True, False))

                ' Second-stage (local control switch) notches apply only when kfs is 0. cboNotch_L
                ' is pruned the same way as cboNotch, but SetNotchOnOff is called with intKaijokaS
                ' = 1, so its allowed list can differ. lstNotchOnOff is cleared first because it
                ' still holds the main combo's list.
                If kfs = 0 Then

                    For ii = 0 To (cboNotch_L.Items.Count - 1)
                        aryNotch(ii) = 1   'On値で初期化する
                    Next ii

                    'lstNotchOnOff の初期化
                    frmMain.lstNotchOnOff.Items.Clear()


                    intKaijokaS = 1
                    Call SetNotchOnOff(mstrHinban, intKaijokaS, frmMain.lstNotchOnOff)
                    If (frmMain.lstNotchOnOff.Items.Count) > 0 Then
                        'aryNotch初期化
                        For ii = 0 To (cboNotch_L.Items.Count - 1)
                            aryNotch(ii) = 0   'Off値で初期化する
                        Next ii

                        '初期化は終わった：設定されているモノを検索
                        For C1X = 0 To (frmMain.lstNotchOnOff.Items.Count - 1)
                            intNotchWork1 = CIntSafty(frmMain.lstNotchOnOff.Items(C1X).ToString) - 1

                            aryNotch(intNotchWork1) = 1    '該当するものにON値を設定
                        Next C1X

                        '下から要素数を減らしていく
                        For C1X = (cboNotch_L.Items.Count - 1) To 0 Step -1

                            If aryNotch(C1X) = 0 Then
                                'AryNotchが0の場合
                                cboNotch_L.Items.RemoveAt(C1X)
                            End If

                        Next C1X
                    End If

                    If IsGyoumu10(mintKikiFlg_N) = 1 Then
                        '自社機器は何もしない

                    Else
                        ' This applies to non-IsGyoumu10 units only. An empty local list disables
                        ' the combo. With Local_Sw set on the main row, the row below it (Fx + 1)
                        ' holds the local notch, used as a 1-based position in the full list, e.g.
                        ' 2 shows the text of cboNotchAll item 1. Otherwise the first entry is
                        ' selected.
                        If cboNotch_L.Items.Count = 0 Then
                            cboNotch_L.Enabled = False
                        Else

                            If CIntSafty(frmMain.flexSystem.Item(Fx, HontaiIndex.Local_Sw)) = 1 Then
                                intNotchWork2 = CIntSafty(frmMain.flexSystem.Item(Fx + 1, HontaiIndex.SelectNotch))  '計算対象ノッチ数
                                cboNotch_L.Text = CStr(Me.cboNotchAll.Items(intNotchWork2 - 1))       '2014/09/17
                            Else
                                cboNotch_L.SelectedIndex = 0
                            End If
                        End If
                    End If

                    If IsGyoumu10(mintKikiFlg_N) = 1 Then
                        ' For IsGyoumu10 units the local combo is rebuilt by SetNotch10, and
                        ' IsGyoumu12 units also pass the main code strNotch to setCombo_L12. The
                        ' selection then comes from the SA/RA codes of row Fx + 1 in the same
                        ' four-digit form, or index 0 when Local_Sw is off.
                        Call SetNotch10(cboNotch_L, cboNotchAll, lstNotch10, frmMain.lstNotchOnOff, mintKikiFlg_N, intKaijokaS)

                        '戻し
                        If IsGyoumu12(mintKikiFlg_N) = 1 Then
                            '2018.04.05
                            Call setCombo_L12(cboNotch_L, lstNotch10, strNotch)
                        End If

                        intsel = 0
                        intssel = 0
                        strssel = ""


                        If CIntSafty(frmMain.flexSystem.Item(Fx, HontaiIndex.Local_Sw)) = 1 Then
                            intssel = CIntSafty(frmMain.flexSystem.Item(Fx + 1, HontaiIndex.SASelectNotch))
                            intsel = CIntSafty(frmMain.flexSystem.Item(Fx + 1, HontaiIndex.RASelectNotch))
                            strssel = Format(intssel, "00") & Format(intsel, "00")
                            strNotchLocal = strssel


                            For ii = 0 To (lstNotch10.Items.Count - 1)
                                If lstNotch10.Items.Item(ii) = strssel Then
                                    cboNotch_L.SelectedIndex = ii
                                    Exit For
                                End If
                            Next ii
                        Else
                            cboNotch_L.SelectedIndex = 0
                        End If

                    End If
                End If

                '地方コントロールスイッチの設定
                If kfs = 1 Then
                    ' Fixed kinds hide the local-switch controls entirely. Otherwise the checkbox
                    ' mirrors Local_Sw of the main row, and cboNotch_L is enabled only when it is
                    ' 1.
                    chkLocal.Visible = False
                    lblNotch_L.Visible = False
                    cboNotch_L.Visible = False
                Else
                    chkLocal.Visible = True
                    lblNotch_L.Visible = True
                    cboNotch_L.Visible = True


                    '地方コントロールスイッチ（計算・表示）
                    If CIntSafty(frmMain.flexSystem.Item(Fx, HontaiIndex.Local_Sw)) = 1 Then
                        chkLocal.Checked = True
                        cboNotch_L.Enabled = True
                    Else
                        chkLocal.Checked = False
                        cboNotch_L.Enabled = False
                    End If
                End If

                '-------------------------------------------------------------------------------------------------------
                '系統（計算・表示）の設定（2016/02/09　新規追加）
                '-------------------------------------------------------------------------------------------------------
                txtKeitou.Text = Trim(frmMain.flexSystem.Item(Fx, 33))

                'フロア（計算・表示）
                cboFloor.Text = CStr(frmMain.flexBuzai.Item(Fy, 12))
                ' cboFloor.Tag is recorded again after SelectedIndex is set from FloorID - 1, so
                ' it matches the text finally shown. A FloorID of 0 gives index -1, which clears
                ' the selection.
                cboFloor.Tag = cboFloor.Text

                cboFloor.SelectedIndex = CIntSafty(frmMain.flexBuzai.Item(Fy, BuzaiIndex.FloorID)) - 1

                cboFloor.Tag = cboFloor.Text

                '区画（計算・表示）
                txtRoom.Text = CStr(frmMain.flexBuzai.Item(Fy, 13))
                ' The Tag keeps the room text as it was loaded, before Room_Set and the lookups
                ' below run.
                txtRoom.Tag = txtRoom.Text


                '空調機・局所、の場合 2017.10.28
                If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Or cboKobetu.Text = "PAC" Then
                    ' Both branches do the same thing: mintFloorChg is 1 only while Room_Set runs
                    ' and is put back to 0 right after.
                    mintFloorChg = 1
                    Call Room_Set()

                    mintFloorChg = 0
                Else
                    mintFloorChg = 1
                    Call Room_Set()
                    mintFloorChg = 0
                End If

                ' lbl6.Tag holds the matched room ID, with 0 meaning no match. It decides below
                ' whether txtRoom accepts free text.
                lbl6.Tag = 0
                intRoomID = CIntSafty(frmMain.flexBuzai.Item(Fy, BuzaiIndex.RoomID))
                '区画ＩＤ（固定のもの）
                If intRoomID <> 0 Then
                    '未設定でない場合
                    '2019.02.25追加-------------------------------------------------------------
                    If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Or cboKobetu.Text = "PAC" Then
                        ' With a stored room ID, lstRoomIDNew is searched for it and the same
                        ' index is selected in cboRoom. Option Strict Off lets the list's string
                        ' items be compared with the integer ID. The MintKobetu 0 and 1 branches
                        ' act the same, and either one disables txtRoom.
                        If MintKobetu = 0 Then
                            'ドロップダウンリストに存在するか検索
                            For ii = 0 To (lstRoomIDNew.Items.Count - 1)

                                If lstRoomIDNew.Items(ii) = CIntSafty(frmMain.flexBuzai.Item(Fy, BuzaiIndex.RoomID)) Then
                                    '存在する場合
                                    cboRoom.SelectedIndex = ii
                                    lbl6.Tag = lstRoomIDNew.Items(ii)
                                    Exit For
                                End If
                            Next ii

                            '自由入力させない
                            txtRoom.Enabled = False

                        End If
                        If MintKobetu = 1 Then
                            '固定の場合
                            '（１）ドロップダウンリストに存在するか検索
                            For ii = 0 To (lstRoomIDNew.Items.Count - 1)

                                If lstRoomIDNew.Items(ii) = CIntSafty(frmMain.flexBuzai.Item(Fy, BuzaiIndex.RoomID)) Then
                                    '存在する場合
                                    cboRoom.SelectedIndex = ii
                                    lbl6.Tag = lstRoomIDNew.Items(ii)
                                    Exit For
                                End If
                            Next ii

                            '自由入力させない
                            txtRoom.Enabled = False

                        End If

                    End If
                    ' If no list entry matched, the room stays typed by hand.
                    If CIntSafty(lbl6.Tag) = 0 Then
                        txtRoom.Enabled = True

                    End If
                    '2019.02.25--------------------------------------------------------------------------
                Else

                    If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Or cboKobetu.Text = "PAC" Then
                        ' With no room ID but a typed name, the typed text replaces cboRoom entry
                        ' 0 and is selected, so the combo shows the hand-entered room.
                        If Trim(txtRoom.Text) <> "" Then
                            cboRoom.Items(0) = txtRoom.Text
                            cboRoom.SelectedIndex = 0

                        End If
                    End If

                End If
                mstrFilter = CStr(frmMain.flexSystem.Item(Fx, 25))           'フィルタ（計算・表示）
                ' IndexOf returns -1 when the filter name is not in lstFilter, and that clears
                ' cboFilter's selection.
                cboFilter.SelectedIndex = lstFilter.Items.IndexOf(mstrFilter & "")

                mstrNOxFilter = CStr(frmMain.flexSystem.Item(Fx, 26))            'フィルタ（計算・表示）

                mstrBR1 = CStr(frmMain.flexSystem.Item(Fx, 27))              'BR1（計算・表示）

                mstrBR2 = CStr(frmMain.flexSystem.Item(Fx, 28))              'BR2（計算・表示）

                mintRotation = CIntSafty(frmMain.flexSystem.Item(Fx, HontaiIndex.Rotation))  '回転角（計算・表示）

                mintBCFD = CShort(frmMain.flexSystem.Item(Fx, 32))            'バ－チカル（計算・表示）

                ' SetSetuzokuIni is called only after the connection grid and its backup are fully
                ' loaded.
                Call SetSetuzokuIni(mstrHinban)

                '連動部品の設定（初期設定）
                aaaa = ""
                ' For each connection row, frmMain's ConnectD value for that row's kind sets the
                ' style of column 9: 0 makes it plain text and 1 makes it a checkbox. int19 is
                ' zeroed only once before the loop, so a kind not listed keeps the previous row's
                ' value. A partner ID of 9999 checks column 9.
                int19 = 0
                For j = 2 To (flexSetuzoku.Rows.Count - 1)

                    aaaa = CStr(flexSetuzoku.Item(j, 0))
                    Select Case aaaa
                        Case "WC"
                            int19 = frmMain.mintWC.ConnectD
                        Case "RA"
                            int19 = frmMain.mintRA.ConnectD

                        Case "SA"
                            int19 = frmMain.mintSA.ConnectD

                        Case "EA"
                            int19 = frmMain.mintEA.ConnectD
                        Case "OA"
                            int19 = frmMain.mintOA.ConnectD

                        Case "BR"
                            int19 = frmMain.mintBR.ConnectD
                    End Select

                    Select Case int19

                        Case 0
                            flexSetuzoku.SetCellStyle(j, 9, "emp")

                        Case 1
                            flexSetuzoku.SetCellStyle(j, 9, "bool")

                    End Select

                    If flexSetuzoku.Item(j, 12) = 9999 Then
                        flexSetuzoku.Item(j, 9) = True
                    End If
                Next


                '天井用レジストリパイプ(INI)
                If frmMain.mintPaipe9 = 1 Or frmMain.mintFanType = 12 Then
                    ' For the ceiling pipe option (mintPaipe9 = 1 or fan type 12), row 2's column
                    ' 10 starts from PaipeDpos_Flg, where 1 means checked. It is then blanked as
                    ' text when column 9 is checked or getPaipe9_ceiling returns False. Only
                    ' otherwise does it stay a checkbox.
                    int18 = CIntSafty(frmMain.flexBuzai.Item(Fy, BuzaiIndex.PaipeDpos_Flg))   '2010.11.02追加

                    If int18 = 1 Then
                        flexSetuzoku.Item(2, 10) = True
                    Else
                        flexSetuzoku.Item(2, 10) = False
                    End If


                    bln6 = getPaipe9_ceiling(mstrHinban)

                    If flexSetuzoku.Item(2, 9) = True Then
                        flexSetuzoku.SetCellStyle(2, 10, "emp")
                        flexSetuzoku.Item(2, 10) = ""

                    Else

                        If bln6 = False Then
                            flexSetuzoku.SetCellStyle(2, 10, "emp")
                            flexSetuzoku.Item(2, 10) = ""
                        Else
                            flexSetuzoku.SetCellStyle(2, 10, "bool")
                        End If

                    End If

                End If

                '図面の移動（計算・表示）

                If frmMain.mintFanType > 0 Then

                    '2011.05.23　天吊送風機だけの判定
                Else
                    '立面図・平面図の移動処理を削除（設置不要）(2016/08/26)
                    panZumenMove.Visible = False
                End If


                ' Hood detection, the airflow default, the pressure-switch override and the
                ' worksheet row all run only when frmMain.mintFanType is above 0. When it is 0,
                ' panZumenMove has just been hidden.
                sng1 = 0
                int2 = 0

                If frmMain.mintFanType > 0 Then

                    'フード接続の場合、直送フードのGFを選択する
                    int2 = CShort(frmMain.flexBuzai.FindRow(CStr(basSetDuctA.mintHontaiID), Fy + 1, 1, False, True, False))

                    '既に単体で表示されている場合

                    If int2 = -1 Or int2 = Fy Then
                        int2 = -1
                    End If

                    intEHDflg = 0
                    ' int2 is reset to -1, so only the search below and the fallback after it
                    ' decide the hood row. The search starts at the first flexBuzai row whose
                    ' column 1 holds this main body ID. The first row with that ID and column 4
                    ' equal to E or F wins.
                    int2 = -1
                    intEHDflg = CShort(frmMain.flexBuzai.FindRow(CStr(basSetDuctA.mintHontaiID), 1, 1, False, True, False)) 'EHD-◇-◇

                    'フードが表示されていない場合
                    If intEHDflg <> -1 Then

                        For ii = intEHDflg To (frmMain.flexBuzai.Rows.Count - 1)

                            '2016.05.30 本体が連成機種の場合のチェックを追加
                            If frmMain.flexBuzai.Item(ii, 1) = basSetDuctA.mintHontaiID AndAlso (frmMain.flexBuzai.Item(ii, 4) = "E" Or frmMain.flexBuzai.Item(ii, 4) = "F") Then

                                If int2 = -1 Then

                                    int2 = ii
                                    Exit For
                                End If
                            End If

                        Next ii
                    End If

                    ' Fallback when no E/F row is tied to the body: take the row whose component
                    ' ID is dintBuzaiID + 1 (13 for component 12). If that lands on the
                    ' component's own row Fy, the search is repeated from Fy + 1. The result is
                    ' kept only when its column 4 is E or F.
                    If int2 = -1 Then
                        '一致するアイテムが無くても、次のIDがE/Fなら可能性があるので緊急処置
                        int2 = CShort(frmMain.flexBuzai.FindRow(CStr(dintBuzaiID + 1), 1, 2, False, True, False))

                        If int2 = Fy Then
                            int2 = CShort(frmMain.flexBuzai.FindRow(CStr(dintBuzaiID + 1), Fy + 1, 2, False, True, False))
                        End If

                        If int2 > 0 Then
                            If frmMain.flexBuzai.Item(int2, 4) = "E" Or frmMain.flexBuzai.Item(int2, 4) = "F" Then
                                '無視する
                            Else
                                int2 = -1
                            End If
                        End If
                    End If

                    'フードが選択されていない場合
                    If int2 = -1 Then

                        ' With no hood, the hood button is disabled and the connection grid is cut
                        ' back to its first two rows, dropping every connection row. The disabled
                        ' button later skips the worksheet step.
                        lblHoodHinban.Text = ""
                        cmdHood.Enabled = False

                        flexSetuzoku.Rows.Count = 2
                    Else


                        ' With a hood, its part number comes from flexBuzai column 3. Column 0 is
                        ' its drawing number, shown as 図面１ to 図面４ and selected in cboZumenMove at
                        ' index number - 1.
                        lblHoodHinban.Text = CStr(frmMain.flexBuzai.Item(int2, 3))

                        '図面番号の取得
                        intRecNo = CShort(frmMain.flexBuzai.Item(int2, 0))
                        Select Case intRecNo
                            Case 1
                                lblZumenMove.Text = "図面の移動：図面１ ⇒"
                            Case 2
                                lblZumenMove.Text = "図面の移動：図面２ ⇒"
                            Case 3
                                lblZumenMove.Text = "図面の移動：図面３ ⇒"
                            Case 4
                                lblZumenMove.Text = "図面の移動：図面４ ⇒"
                        End Select

                        cboZumenMove.SelectedIndex = (intRecNo - 1) '2017.2.2

                        ' If GetInOut on flexSystem column 30 returns 1 or 3, intInOut is 1
                        ' (exhaust hood); any other value gives 0. For IsSizen_YHood units, the
                        ' hood part number decides the same way through GetInOutHood.
                        int21 = GetInOut(CInt(frmMain.flexSystem.Item(Fx, 30)))

                        Select Case int21
                            Case 1, 3
                                '排気のフード
                                intInOut = 1
                            Case Else

                                intInOut = 0
                        End Select

                        '接続Ｄサイズの設定
                        strBuf = Trim(Me.lblHoodHinban.Text)
                        intBuzaiIndex = CIntSafty(frmMain.flexBuzai.Item(int2, BuzaiIndex.BuzaiID))

                        ' chkZetaHand runs before GetZeta so that mintZetaHand is settled. When it
                        ' is 1 the value goes into the editable txtZeta. Otherwise lblP shows it,
                        ' left blank when GetZeta returns 999 or 0.
                        Call chkZetaHand(strBuf)

                        If basKikiFlg_N.IsSizen_YHood(basSetData.GetKikiFlg_N(mstrHinban)) = 1 Then
                            intGetInOutHood = 0
                            intGetInOutHood = GetInOutHood(strBuf)

                            Select Case intGetInOutHood
                                Case 1, 3
                                    intInOut = 1
                                Case Else
                                    intInOut = 0
                            End Select
                        End If

                        s1 = GetZeta(strBuf, intInOut, intBuzaiIndex)

                        If mintZetaHand = 1 Then
                            txtZeta.Text = CStr(s1)
                        Else
                            If s1 = 999 Or s1 = 0 Then

                                lblP.Text = ""
                            Else
                                lblP.Text = CStr(s1)
                            End If
                        End If

                    End If

                    ' ret = 1 comes from IsYuatu, or is forced for IsSizen_YHood units. With no
                    ' hood label, either ret = 1 or IsKityou_Kabe = 1 shows "（同梱）" in its place.
                    ret = basKikiFlg_N.IsYuatu(CInt(frmMain.flexSystem.Item(Fx, 30)))

                    '自然排熱ユニットフード同梱追加(2018/02/02)
                    If basKikiFlg_N.IsSizen_YHood(CInt(frmMain.flexSystem.Item(Fx, 30))) = 1 Then
                        ret = 1
                    End If

                    If Trim(lblHoodHinban.Text) = "" Then
                        intRetValue = IsKityou_Kabe(CLngSafty(frmMain.flexSystem.Item(Fx, HontaiIndex.KikiFlg_N)))

                        If ret = 1 Or intRetValue = 1 Then
                            lblHoodHinban.Text = "（同梱）"
                        End If
                    End If

                    '送風量の再計算（ディフォルト値）
                    '天吊り送風機
                    If frmMain.flexSystem.Item(Fx, 29) = 9 Then
                        '天吊り送風機の場合は何もしない
                    Else
                        ' The default airflow is recalculated only when flexSystem column 29 is
                        ' neither 9 nor 90 and ret is not 1.
                        If frmMain.flexSystem.Item(Fx, 29) = 90 Then
                            '天吊り送風機（隅）の場合も同様 2016.06.06
                        Else
                            If ret = 1 Then
                                'チェック済み(天吊りフードの内側に入る)
                            Else

                                '追加 2016.02.23
                                sng2 = 0
                                ' sng2, sng3 and sng5 are zeroed before GetNonDuctQ. strSonota is
                                ' the hood label text, which may be "（同梱）".
                                sng3 = 0
                                sng5 = 0
                                strSonota = lblHoodHinban.Text
                                strMeyear = ""

                                '手動計算の判定(内容変更) 2016.12.06
                                basFanPlanning.gintHinbanSw = 0    '使用品番記録用スイッチ

                                ' gintHinbanSw is set to 1 when the current row's kind is 局所, *局所,
                                ' 空調, 循環 or PAC, and left at 0 otherwise, before GetNonDuctQ runs.
                                If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "局所" Then
                                    basFanPlanning.gintHinbanSw = 1
                                End If
                                If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "*局所" Then
                                    basFanPlanning.gintHinbanSw = 1
                                End If
                                If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "空調" Then
                                    basFanPlanning.gintHinbanSw = 1
                                End If
                                If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "循環" Then
                                    basFanPlanning.gintHinbanSw = 1
                                End If
                                If frmMain.flexSystem.Item(frmMain.flexSystem.Row, 2) = "PAC" Then
                                    basFanPlanning.gintHinbanSw = 1
                                End If

                                Call GetNonDuctQ(mstrHinban, strSonota, sng3, sng2, sng5, int15, int16, strMeyear)
                                ' sng3, as it stands after the call, is displayed. A value of 0
                                ' gives "0" in txtFanQ and the "---" format in lblFanQOrg. Any
                                ' other value gets two decimals, e.g. 12.5 gives "12.50".
                                If sng3 = 0 Then
                                    txtFanQ.Text = Format(sng3, "0")
                                    lblFanQOrg.Text = Format(sng3, "---")
                                Else
                                    txtFanQ.Text = Format(sng3, "0.00")
                                    lblFanQOrg.Text = Format(sng3, "0.00")
                                End If
                            End If
                        End If
                    End If

                    '5) 圧力スイッチの検索
                    '圧力スイッチ・フィルタ２込の場合
                    If frmMain.flexSystem.Item(Fx, 31) = 10 Or frmMain.flexSystem.Item(Fx, 31) = 11 Then

                        ' When column 31 is 10 or 11, txtFanQ is taken directly from SAQ1 if
                        ' GetInOut gives 1 or 3, or from RAQ1 otherwise. This overrides the value
                        ' just computed.
                        intKuuatuKbn = GetInOut(CInt(frmMain.flexSystem.Item(Fx, 30)))

                        '空調機類
                        Select Case intKuuatuKbn
                            Case 1, 3
                                sng1 = CSngSafty(frmMain.flexSystem.Item(Fx, HontaiIndex.SAQ1))  '排気
                            Case Else

                                sng1 = CSngSafty(frmMain.flexSystem.Item(Fx, HontaiIndex.RAQ1))
                        End Select
                        txtFanQ.Text = Format(sng1, "0.00")
                    End If

                    ' The worksheet row is considered only when a hood is connected and the grid
                    ' has at most one connection row (Rows.Count of 3 or less).
                    If cmdHood.Enabled = False Then
                        'フードが接続されていない場合は何もしない
                    Else
                        'セットアップ側に直送フードがない場合(ワークシートへの追加要因)
                        If flexSetuzoku.Rows.Count <= 3 Then
                            '2017.2.21 追加
                            intChk = 0

                            'EcoMode追加
                            If basFanPlanning.gIni.intEcoMode = 1 And basFanPlanning.gIni.intCustomer = 0 Then

                                intChk = 1  'EcoMode時
                            ElseIf (frmMain.flexSystem.Item(Fx, 29) = 9) Or (frmMain.flexSystem.Item(Fx, 29) = 90) Then

                                intChk = 1

                            End If

                            ' These checks run in order and later ones win. intEcoMode 1 with
                            ' intCustomer 0, or column 29 of 9 or 90, sets intChk to 1. Column 29
                            ' of 1, 11, 12, 120, 14, 92 or 920, or mintYuuatuSangyou = 1, resets
                            ' it to 0. mintPaipe9 = 1 sets it to 1 regardless. For example,
                            ' EcoMode with column 29 = 11 gives 0, but 1 if mintPaipe9 is also 1.
                            If frmMain.flexSystem.Item(Fx, 29) = 1 Then
                                intChk = 0
                            End If


                            '2019.04.18 空調機ダンパタイプ
                            If frmMain.flexSystem.Item(Fx, 29) = 11 Then
                                intChk = 0
                            End If
                            If frmMain.flexSystem.Item(Fx, 29) = 12 Or frmMain.flexSystem.Item(Fx, 29) = 120 Then
                                intChk = 0

                            End If
                            If frmMain.flexSystem.Item(Fx, 29) = 14 Then
                                intChk = 0

                            End If

                            If frmMain.mintYuuatuSangyou = 1 Then
                                intChk = 0
                            End If

                            '2019/01/12追加 (2)空調機ダンパタイプ
                            If frmMain.flexSystem.Item(Fx, 29) = 92 Or frmMain.flexSystem.Item(Fx, 29) = 920 Then
                                intChk = 0

                            End If

                            If frmMain.mintPaipe9 = 1 Then
                                intChk = 1
                            End If

                            If intChk = 1 Then
                                'OAまたはEAを追加する
                                j = 2
                                ' With intChk = 1, row 2 is filled, and added if absent. It
                                ' becomes OA for in/out 1 or 3 and EA otherwise, takes the body's
                                ' size from flexSystem column 4, and sets column 11 to 1, column
                                ' 13 to 0 and column 14 to empty.
                                If flexSetuzoku.Rows.Count = 2 Then
                                    flexSetuzoku.Rows.Count = 3
                                End If

                                intKuuatuKbn = GetInOut(CInt(frmMain.flexSystem.Item(Fx, 30)))
                                Select Case intKuuatuKbn
                                    Case 1, 3
                                        flexSetuzoku.Item(j, 0) = "OA"
                                    Case Else
                                        flexSetuzoku.Item(j, 0) = "EA"
                                End Select

                                flexSetuzoku.Item(j, 2) = frmMain.flexSystem.Item(Fx, 4)
                                flexSetuzoku.Item(j, 11) = 1
                                flexSetuzoku.Item(j, 13) = 0
                                flexSetuzoku.Item(j, 14) = ""

                                '2016.11.04（既存パイプ連動）追加
                                flexSetuzoku.SetCellStyle(j, 9, "bool")
                                ' Column 9 is now a checkbox. It is checked for a 9999 partner,
                                ' and a checked box hides the move panel while an unchecked one
                                ' shows it.
                                If flexSetuzoku.Item(j, 12) = 9999 Then
                                    flexSetuzoku.Item(j, 9) = True
                                End If
                                If flexSetuzoku.Item(j, 9) = True Then
                                    panZumenMove.Visible = False
                                Else
                                    panZumenMove.Visible = True
                                End If

                                Select Case intKuuatuKbn
                                    Case 1, 3

                                        ' The GF code is E or F by the same in/out test, with type
                                        ' 999 and the hood label as the part number. These
                                        ' overwrite the values set from the symbol code earlier.
                                        basZumen.mstrGFKigou = "E"
                                        basZumen.mintGFKikiType = 999

                                    Case Else

                                        basZumen.mstrGFKigou = "F"
                                        basZumen.mintGFKikiType = 999

                                End Select

                                basZumen.mstrGFHinban = lblHoodHinban.Text   'FG品番の設定(2016/04/30)

                            Else
                                ' intChk = 0 removes any connection row.
                                flexSetuzoku.Rows.Count = 2
                            End If
                        Else

                            'セットアップ側に直送フードがある場合

                            j = 1
                            ' When more connection rows are already present, only the style of row
                            ' 1's column 9 is changed.
                            flexSetuzoku.SetCellStyle(j, 9, "bool")

                        End If

                    End If

                End If

                lblIAQ.Visible = False
                cboIAQ.Visible = False

                'SW/表示記号の設定
                tmpstrPa = ""
                ' The SW combo is shown only when the INI lookup for the main part number returns
                ' something non-blank. It is then filled, and the stored SW part number from
                ' flexBuzai column 26 is selected by exact text when present.
                tmpmainpn = GetMainPN(mstrHinban)

                tmpstrPa = basSetData.getSWHinban_INI(tmpmainpn)

                If Trim(tmpstrPa) <> "" Then
                    lblSW.Visible = True
                    cboSW.Visible = True

                Else
                    lblSW.Visible = False
                    cboSW.Visible = False

                End If

                If cboSW.Visible = True Then
                    '追加　2015/08/18
                    basSetData.setSWHinban_List(tmpmainpn, cboSW)

                    swhin = Trim(frmMain.flexBuzai.Item(Fy, 26))
                    mstrSWHinban = swhin

                    For ii = 0 To cboSW.Items.Count - 1
                        If cboSW.Items(ii) = swhin Then
                            cboSW.SelectedIndex = ii
                            Exit For
                        End If
                    Next
                End If

            End If

            ' The symbol reference is dropped. Fx keeps its last value for the steps below.
            pZkei = Nothing

            ' IsKityou_51New units get both notch combos disabled after everything above has
            ' filled them.
            If basKikiFlg_N.IsKityou_51New(CLngSafty(frmMain.flexSystem.Item(Fx, HontaiIndex.KikiFlg_N))) = 1 Then
                '2018.04.03 制御ノッチが無いので使用不能とする
                Me.cboNotch.Enabled = False
                Me.cboNotch_L.Enabled = False
            End If

            '運転状態別風量の表示
            Call DispImage(0, intRA, intSA, intEA, intOA, intWC)

            ' DispImage first receives the per-kind point counts gathered while the grid was
            ' loaded. For pressure-type units (mintYuuatuSangyou 1 or more), FanQOrg is then read
            ' from SAQ1 or RAQ1 by the same in/out rule. When it is 0, calcYuatu is run before the
            ' value is displayed.
            If frmMain.mintYuuatuSangyou >= 1 Then


                FanQOrg = 0
                FanQ = 0

                JJ5 = GetInOut(CInt(frmMain.flexSystem.Item(Fx, 30)))

                Select Case JJ5
                    Case 1, 3

                        FanQOrg = CSngSafty(frmMain.flexSystem.Item(Fx, HontaiIndex.SAQ1))  '排気

                    Case Else

                        FanQOrg = CSngSafty(frmMain.flexSystem.Item(Fx, HontaiIndex.RAQ1))  '給気
                End Select

                If FanQOrg = 0 Then
                    ' flexSystem2 is resized to match flexSystem, and every cell from row 1 on is
                    ' copied into it before calcYuatu runs.
                    frmMain.flexSystem2.Cols.Count = frmMain.flexSystem.Cols.Count
                    frmMain.flexSystem2.Rows.Count = frmMain.flexSystem.Rows.Count

                    For j = 1 To (frmMain.flexSystem.Rows.Count - 1)
                        For Column = 0 To (frmMain.flexSystem.Cols.Count - 1)
                            frmMain.flexSystem2.Item(j, Column) = frmMain.flexSystem.Item(j, Column)
                        Next Column
                    Next j

                    ' The basSplineYuatu inputs are set from the form: the hood part number (blank
                    ' when mintYuuatuSangyou is 3), each component label whose first option is
                    ' checked, a GF flag of 1 when optGF_0 is checked, and the roof-unit flag.
                    basSplineYuatu.gstrYuatuBuzai0 = lblHoodHinban.Text

                    '天吊り排気の特別処理 2017.01.04
                    If frmMain.mintYuuatuSangyou = 3 Then
                        basSplineYuatu.gstrYuatuBuzai0 = ""
                    End If

                    If optBuzai1_1.Checked = True Then
                        basSplineYuatu.gstrYuatuBuzai1 = Trim(lblBuzai1.Text)       '部材1

                    Else
                        basSplineYuatu.gstrYuatuBuzai1 = ""
                    End If

                    If optBuzai2_1.Checked = True Then
                        basSplineYuatu.gstrYuatuBuzai2 = Trim(lblBuzai2.Text)       '部材2

                    Else
                        basSplineYuatu.gstrYuatuBuzai2 = ""
                    End If

                    If optBuzai3_1.Checked = True Then

                        basSplineYuatu.gstrYuatuBuzai3 = Trim(lblBuzai3.Text)       '部材3

                    Else
                        basSplineYuatu.gstrYuatuBuzai3 = ""
                    End If


                    If optGF_0.Checked = True Then
                        basSplineYuatu.gintYuatuBuzaiGF = 1
                    Else
                        basSplineYuatu.gintYuatuBuzaiGF = 0
                    End If

                    'ルーフユニットの場合
                    If frmMain.mintYuuatuSangyou = 3 Then
                        basSplineYuatu.gintRoofUnit = 1
                    Else
                        basSplineYuatu.gintRoofUnit = 0
                    End If

                    '選択ノッチを取得する
                    cboNotchAll.Text = cboNotch.Text

                    ' The pruned cboNotch text is matched back into the full list, so the value
                    ' passed on is the full-list position plus 1. For example, the third full-list
                    ' entry gives 3.
                    basSplineYuatu.gintSelectNotchY = CShort(cboNotchAll.SelectedIndex + 1)

                    Call basSplineYuatu.calcYuatu(mstrHinban, FanQOrg, FanQ)
                End If

                ' FanQOrg is shown as it stands after this block, with one decimal.
                txtFanQ.Text = Format(FanQOrg, "0.0")
            End If

            'タグに設定
            Me.Tag = ""
            'ＯＫボタンにフォーカス移動
            OK_Button.Focus()

            ' mintInfoWindowSw is set to 1 only at the end of a full initialization pass.
            mintInfoWindowSw = 1


        End If



    End Sub
End Class
