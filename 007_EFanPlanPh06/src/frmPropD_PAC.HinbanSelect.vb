' Handles re-choosing the product number (hinban) for the selected figure on this form, after
' refusing set products. It opens frmHinSelect and, only when a different hinban comes back,
' copies the dialog's type, size, symbol and shape into the form's state and rebuilds connection
' points through ConPointSet. It then refills flexSelectBuzai: first from frmMain.flexPACBuzai,
' then, when gintKisyuNo is 51, from the checked rows of frmMain.flexBuzai_Hitu2, using
' frmSelectBuzaiHitu to pick rows. When gintKisyuNo is 41 it reads the A9 and Oa parts from
' tbl_Buzai_20. Last, it rebuilds flexSetuzoku from ConPointWork, restores saved cells from
' flexSetuzokuBak, corrects the exhaust label by shape and redraws with DispImage.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public Class frmPropD_PAC
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps run in a fixed order: the dialog values must be stored before ConPointSet, and
    ''' ConPointWork must be filled before flexSetuzoku is rebuilt from it.
    ''' </summary>
    Private Sub cmdHinban_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHinban.Click
        '-----------------------------------------------------------------------
        '品番の再選択時のイベント設定
        '-----------------------------------------------------------------------

        Dim Zuban As Short
        Dim r As Short
        Dim c As Short
        Dim i As Short
        Dim Size As Short

        ' Compared with 2, which is the value of DialogResult.Cancel.
        Dim Ret As Short
        Dim c1Cell As C1.Win.C1FlexGrid.CellStyle
        Dim i_A9 As Short
        Dim r1 As String = ""
        Dim st() As String = {}
        Dim Zukei As Zukei = Nothing
        Dim mintDanoki_Select As Short
        Dim mintFanType As Short
        Dim mintRowBAK As Short
        Dim mintCnt As Short
        Dim intBuzaiNum As Short
        Dim intRow As Short

        'フランチャイズ対応
        If PAC_Kousei.SW = 1 Then
            ' Set products stop the method here, before any form state or grid is touched.
            MsgBox("セット品番の場合は「品番変更」できません。" & vbNewLine & _
                      "図形を削除してから 新規で新しい品番を置きなおしてください。", _
                      vbInformation, "品番変更")
            OK_Button.Focus()
            Exit Sub
        End If

        '選択されている図形を取得
        For Each Zukei In mcolZukeis
            ' Takes the first figure with blnSelect set; it is used for the symbol lookup and
            ' passed to ConPointSet.
            If Zukei.blnSelect = True Then Exit For
        Next Zukei

        'フランチャイズ対応
        If 5 <= SplitStringByDelimiter(Zukei.strStrings, st, ",") Then

            ' Only when the figure's comma string splits into at least five fields, e.g.
            ' "a,b,c,d,e" gives st(2) = "c" and st(4) = "e". The first flexSymbol row whose column
            ' 4 equals MstrKigou, column 7 equals st(4) and column 5 equals st(2) becomes the
            ' current row before the dialog opens.
            For r = 1 To frmMain.flexSymbol.Rows.Count - 1
                If frmMain.flexSymbol.Item(r, 4) = MstrKigou AndAlso frmMain.flexSymbol.Item(r, 7) = st(4) AndAlso frmMain.flexSymbol.Item(r, 5) = st(2) Then
                    frmMain.flexSymbol.Row = r
                    Exit For
                End If
            Next

        End If

        frmHinSelect.MstrColor = ""              ''''''2006/04/04の設計室の依頼によりカラー選択不可
        Ret = frmHinSelect.ShowDialog()
        ' Cancel disposes the dialog and leaves the current hinban and grids unchanged.
        If Ret = 2 Then frmHinSelect.Dispose() : Exit Sub

        r1 = frmHinSelect.MstrHinban
        ' Choosing the same hinban again also leaves everything unchanged.
        If mstrHinban = r1 Then frmHinSelect.Dispose() : Exit Sub

        MintKikiType = frmHinSelect.MintKikiType
        MintDsize = frmHinSelect.MintDsize
        MstrKigou = frmHinSelect.MstrKigou
        mintKikiFlg_N = frmHinSelect.MintKikiFlg_N
        mintShapeType = frmHinSelect.MintShapeType
        r1 = frmHinSelect.MstrHinban
        lblHinban.Text = r1
        ' The label shows the hinban on its first line and the type name, indented by two spaces,
        ' on the second.
        lblHinban.Text = lblHinban.Text & vbCrLf & "  " & frmHinSelect.MstrTypeName
        mstrHinban = r1
        mstrHinmei = frmHinSelect.MstrTypeName

        '旧仕様
        Size = 0

        ' 2009/07/14 追加 変更前の品番が2段置き変更品番なら選択画面を表示-->
        mintDanoki_Select = frmHinSelect.MintSelectNotch
        ' 2009/07/14 追加 変更前の品番が2段置き変更品番なら選択画面を表示<--

        ' 2009/10/16 変更>
        If frmHinSelect.MintKikiType > 50 Then
            ' Kiki types above 50 use a 700 by 500 footprint; all others use 250 by 250. Both
            ' values are passed into ConPointSet below.
            mintSizeW = 700
            mintSizeD = 500
        Else
            mintSizeW = 250
            mintSizeD = 250
        End If
        ' 2009/10/16 変更<

        'フランチャイズ対応
        ConPointSet(1, mstrHinban, mintSizeD, mintSizeW, mintBathSizeD, mintBathSizeW, mintTen_BM, mintTen_Interval, mintTen_Size, _
                                    mintFaceCnt_R, mintFaceCnt_L, mintFaceCnt_D, mintFaceCnt_U, mintFaceCnt_C, ConPointWork, Zukei)

        ' When the main form has a fan type above zero, the first connection point's size is
        ' replaced by the size chosen in the dialog.
        If frmMain.mintFanType > 0 Then ConPointWork(0).Dsize = MintDsize    '2010/10/20 追加

        '追加 2016/08/25************
        mintFanType = 0
        Size = 0
        ' Fan type and size come from columns 8 and 9 of the main system grid's current row.
        mintRowBAK = frmMain.flexSystem.Row
        mintFanType = frmMain.flexSystem.Item(mintRowBAK, 8)
        Size = frmMain.flexSystem.Item(mintRowBAK, 9)

        '選択された必須部材をグリッドから消去
        flexSelectBuzai.Rows.Count = 1

        '部材データの取得
        mintCnt = 0
        intRow = 0
        ' getPACBuzai_Ini returns a row count, and rows 1 to that count of frmMain.flexPACBuzai
        ' are read. Each row becomes a part row with sequence 30, hinban from column 1 and
        ' quantity from column 2. Columns 0 and 1 both hold the new row number, so with two parts
        ' the rows are numbered 1 and 2.
        mintCnt = getPACBuzai_Ini(mstrHinban, frmMain.flexPACBuzai)
        If mintCnt > 0 Then
            For intRow = 1 To mintCnt
                '必須部材グリッドに部材データを表示
                flexSelectBuzai.Rows.Count += 1
                intBuzaiNum = flexSelectBuzai.Rows.Count - 1
                flexSelectBuzai.Item(intBuzaiNum, 0) = intBuzaiNum
                flexSelectBuzai.Item(intBuzaiNum, 1) = intBuzaiNum
                flexSelectBuzai.Item(intBuzaiNum, 2) = "部材"
                flexSelectBuzai.Item(intBuzaiNum, 3) = 30
                flexSelectBuzai.Item(intBuzaiNum, 4) = frmMain.flexPACBuzai.Item(intRow, 1)
                flexSelectBuzai.Item(intBuzaiNum, 5) = SetHinmei(frmMain.flexPACBuzai.Item(intRow, 1))
                flexSelectBuzai.Item(intBuzaiNum, 6) = CIntSafty(frmMain.flexPACBuzai.Item(intRow, 2))
            Next
        End If

        '必須部材追加********************
        '2010/08/21 追加-->
        '厨房機の扇機の品番変更の場合
        If gintKisyuNo = 51 Then
            ' The kitchen-unit branch rebuilds the required-parts list.
            Dim gintQtyHitu As Short = 0
            Dim dz As Short = 0
            Dim kikiflg_N As Integer = GetKikiFlg_N(mstrHinban)
            Dim intMultiSw As Short = 0

            '一度表示しているボタンは消す
            cmdHitu51.Visible = False

            ' The required-parts grid is cut back to its header before getRACBuzai_Hitu refills
            ' it.
            frmMain.flexBuzai_Hitu2.Rows.Count = 1
            '必須部材の数を取得
            gintQtyHitu = getRACBuzai_Hitu(mstrHinban)

            ' Only the kiki flags 290116 and 300216 turn on multi mode, which offers a placement
            ' change.
            Select Case kikiflg_N
                Case 290116, 300216
                    intMultiSw = 1
                Case Else
                    intMultiSw = 0
            End Select
            If intMultiSw = 1 Then
                '2010/09/02 厨房機の場合に部材の位置を変更する処理を追加>
                cmdHitu51.Text = "設置場所変更"
                cmdHitu51.Visible = True
                cmdHitu51.Tag = "Multi_On"
                frmSelectBuzaiHitu.mintMultiSw = 1
                ' After OK, the required parts are reloaded under the key hinban, "-",
                ' mintGaikiFlg; for hinban X with flag 2 the key is "X-2". The count is then
                ' retaken from the grid.
                If frmSelectBuzaiHitu.ShowDialog() = DialogResult.OK Then
                    '出荷モデルが選択されると必須部材選択画面が現れる
                    '③その出荷モデルに設定してある必須部材を表示する
                    getRACBuzai_Hitu(mstrHinban & "-" & mintGaikiFlg)
                    gintQtyHitu = frmMain.flexBuzai_Hitu2.Rows.Count - 1

                    ' Rows with Bu_Flg 1 and a non-blank column-9 code shorter than four ANSI
                    ' bytes are checked in column 3.
                    For i = 1 To frmMain.flexBuzai_Hitu2.Rows.Count - 1
                        If CIntSafty(frmMain.flexBuzai_Hitu2.Item(i, flexBuzai_Index.Bu_Flg)) = 1 Then
                            If Trim(frmMain.flexBuzai_Hitu2.Item(i, 9)) <> "" And _
                               AnsiLenB(frmMain.flexBuzai_Hitu2.Item(i, 9)) < 4 Then
                                frmMain.flexBuzai_Hitu2.Item(i, 3) = True
                            End If
                        End If
                    Next

                End If
                frmSelectBuzaiHitu.Dispose()
            Else
                ' Outside multi mode the flag is reset to 0.
                mintGaikiFlg = 0
            End If
            '2010/09/02 厨房機の場合に部材の位置を変更する処理を追加<

            Dim chkFLG2 As Short = 0
            ' Bu_Flg rows whose column-9 code is exactly four bytes are selectable alternatives;
            ' finding one sets chkFLG2.
            For i = 1 To frmMain.flexBuzai_Hitu2.Rows.Count - 1
                If CIntSafty(frmMain.flexBuzai_Hitu2.Item(i, flexBuzai_Index.Bu_Flg)) = 1 Then
                    If Trim(frmMain.flexBuzai_Hitu2.Item(i, 9)) <> "" And _
                       AnsiLenB(frmMain.flexBuzai_Hitu2.Item(i, 9)) = 4 Then
                        chkFLG2 = 1
                        Exit For
                    End If
                End If
            Next

            ' The change button is offered for alternatives only when multi mode did not already
            ' show it for placement.
            If intMultiSw = 0 And chkFLG2 = 1 Then
                cmdHitu51.Text = "必須部材変更"
                cmdHitu51.Visible = True
                cmdHitu51.Tag = "Multi_Off"
            End If
            If chkFLG2 = 1 Then
                frmSelectBuzaiHitu.mintMultiSw = 2
                '出荷モデルが選択されると必須部材選択画面が現れる
                If frmSelectBuzaiHitu.ShowDialog() = DialogResult.OK Then

                    '選択用必須部材の数値を元に戻しておく
                    For i = 1 To frmMain.flexBuzai_Hitu2.Rows.Count - 1
                        '2016/01/27 排煙フード機能を追加
                        If CIntSafty(frmMain.flexBuzai_Hitu2.Item(i, flexBuzai_Index.Bu_Flg)) = 1 Then
                            ' Every four-byte alternative is unchecked first, so that the loop
                            ' below leaves at most one checked.
                            If Trim(frmMain.flexBuzai_Hitu2.Item(i, 9)) <> "" And _
                               AnsiLenB(frmMain.flexBuzai_Hitu2.Item(i, 9)) = 4 Then
                                frmMain.flexBuzai_Hitu2.Item(i, 3) = False
                            End If
                        End If
                    Next


                    For i = 1 To frmMain.flexBuzai_Hitu2.Rows.Count - 1
                        '2016/01/27 排煙フード機能を追加
                        If CIntSafty(frmMain.flexBuzai_Hitu2.Item(i, flexBuzai_Index.Bu_Flg)) = 1 Then
                            ' The first Bu_Flg row whose code equals the lstSyuCode2 item at
                            ' lstTokuHitu2's selected index is checked.
                            If frmMain.flexBuzai_Hitu2.Item(i, 9) = frmSelectBuzaiHitu.lstSyuCode2.Items(frmSelectBuzaiHitu.lstTokuHitu2.SelectedIndex) Then
                                frmMain.flexBuzai_Hitu2.Item(i, 3) = True
                                Exit For
                            End If
                        End If
                    Next
                End If

                frmSelectBuzaiHitu.Dispose()
            End If

            '2010/06/10 追加-->
            '部品表への表示は、チェックが入っている必須部材のみ

            '必須部材の数だけ抽出
            If gintQtyHitu > 0 Then
                ' Only rows checked in column 3 are appended, with label "必須" and sequence 31.
                ' When gintQtyHitu is zero, none are appended.
                For dz = 1 To frmMain.flexBuzai_Hitu2.Rows.Count - 1

                    If frmMain.flexBuzai_Hitu2.Item(dz, 3) = False Then
                        'チェックが消されている場合は表示しない
                    Else

                        flexSelectBuzai.Rows.Count += 1
                        intBuzaiNum = flexSelectBuzai.Rows.Count - 1

                        flexSelectBuzai.Item(intBuzaiNum, 0) = intBuzaiNum
                        flexSelectBuzai.Item(intBuzaiNum, 1) = intBuzaiNum
                        flexSelectBuzai.Item(intBuzaiNum, 2) = "必須"

                        flexSelectBuzai.Item(intBuzaiNum, 3) = 31           '必須部材の連番：31
                        flexSelectBuzai.Item(intBuzaiNum, 4) = frmMain.flexBuzai_Hitu2.Item(dz, 4)      '部材品番
                        flexSelectBuzai.Item(intBuzaiNum, 5) = SetHinmei(frmMain.flexBuzai_Hitu2.Item(dz, flexBuzai_Index.Bu_Hinban))     '品名マージ
                        flexSelectBuzai.Item(intBuzaiNum, 6) = CIntSafty(frmMain.flexBuzai_Hitu2.Item(dz, flexBuzai_Index.Bu_Num))     '部材数量
                    End If
                Next
            End If

            '2010/06/10 追加<--
        End If
        '2010/08/21 追加<

        cmdBuzai.Tag = 1

        'フランチャイズ対応*****************************************************************************************
        mstrHinban_A9 = ""
        mintDaisu_A9 = 0
        If gintKisyuNo = 41 Then
            ' Only the first A9 row in key order is used. A hinban with no A9 row leaves the empty
            ' name and zero count. Quotes in the hinban are doubled for the SQL literal.
            gcmdMst.CommandText = "select * from tbl_Buzai_20 WHERE Hinban = '" & Replace(mstrHinban, "'", "''") & "' AND SyuCode = 'A9' ORDER BY Hinban,SyuCode,SyuCode2,Bu_Hinban"
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then
            Else
                Do While gdbRDMst.Read
                    mstrHinban_A9 = Trim(gdbRDMst.Item("Bu_Hinban").ToString)
                    mintDaisu_A9 = CIntSafty(gdbRDMst.Item("Bu_Num").ToString)
                    Exit Do
                Loop
            End If
            gdbRDMst.Close()
        End If

        mstrHinban_Oa = ""
        mintDaisu_Oa = 0
        If gintKisyuNo = 41 Then
            ' The Oa part follows the same first-row rule and defaults.
            gcmdMst.CommandText = "select * from tbl_Buzai_20 WHERE Hinban = '" & Replace(mstrHinban, "'", "''") & "' AND SyuCode = 'Oa' ORDER BY Hinban,SyuCode,SyuCode2,Bu_Hinban"
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then
            Else
                Do While gdbRDMst.Read
                    mstrHinban_Oa = Trim(gdbRDMst.Item("Bu_Hinban").ToString)
                    mintDaisu_Oa = CIntSafty(gdbRDMst.Item("Bu_Num").ToString)
                    Exit Do
                Loop
            End If
            gdbRDMst.Close()
        End If
        'フランチャイズ対応*****************************************************************************************

        r = 1
        ' "emp" holds a plain string and "bool" a centred checkbox; both are applied to columns 4
        ' and 5 below.
        c1Cell = flexSetuzoku.Styles.Add("emp")
        c1Cell.DataType = Type.GetType("System.String")

        c1Cell = flexSetuzoku.Styles.Add("bool")
        c1Cell.DataType = Type.GetType("System.Boolean")
        c1Cell.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        Zuban = 0 : i_A9 = 0

        flexSetuzoku.Rows.Count = 1
        ' All 20 connection points, 0 to 19, are scanned. Each point with a size above zero adds a
        ' row, and Zuban numbers the rows from 1. Points switched on in gintCon_OnOff get code
        ' 9999 and kind "Z".
        For c = 0 To 19
            If ConPointWork(c).Dsize > 0 Then
                flexSetuzoku.Rows.Count += 1

                flexSetuzoku.Item(r, 0) = ConPointWork(c).Syu
                flexSetuzoku.Item(r, 2) = ConPointWork(c).Dsize
                Zuban = Zuban + 1
                flexSetuzoku.Item(r, 1) = Zuban

                If gintCon_OnOff(c) = 1 Then
                    '接続部材は自動取り付け
                    If gintCon_OnOff(c) = 1 Then
                        flexSetuzoku.Item(r, 7) = 9999       '品番コード
                        flexSetuzoku.Item(r, 8) = 0       '品番コード
                        flexSetuzoku.Item(r, 10) = 0      '品番
                        flexSetuzoku.Item(r, 11) = 0      '数量
                        flexSetuzoku.Item(r, 9) = "Z"     '機種(厨房機Or本体)
                    End If
                End If

                r = r + 1
            End If
        Next

        ' Columns 3, 6, 7, 8, 9, 10 and 11 are copied from the backup grid by the same row index,
        ' and only for rows the backup has. A backup with 2 rows restores row 1 only and can
        ' overwrite the 9999 markers.
        For r = 1 To flexSetuzoku.Rows.Count - 1
            If r < flexSetuzokuBak.Rows.Count Then
                i = r
                flexSetuzoku.Item(r, 3) = flexSetuzokuBak.Item(i, 3)
                flexSetuzoku.Item(r, 7) = flexSetuzokuBak.Item(i, 7)
                flexSetuzoku.Item(r, 8) = flexSetuzokuBak.Item(i, 8)
                flexSetuzoku.Item(r, 10) = flexSetuzokuBak.Item(i, 10)
                flexSetuzoku.Item(r, 11) = flexSetuzokuBak.Item(i, 11)
                flexSetuzoku.Item(r, 9) = flexSetuzokuBak.Item(i, 9)
                flexSetuzoku.Item(r, 6) = flexSetuzokuBak.Item(i, 6)
            End If
        Next


        For r = 1 To flexSetuzoku.Rows.Count - 1
            'フランチャイズ対応
            If CIntSafty(flexSetuzoku.Item(r, SetuzokuIndex.SubNo)) >= 1 Then
                flexSetuzoku.SetCellStyle(r, 5, "bool")
            Else
                flexSetuzoku.SetCellStyle(r, 5, "emp")
            End If
            '2010/05/11 追加-->
            '2010/08/20 7→9999に変更-->
            If flexSetuzoku.Item(r, 7) = 9999 Then
                flexSetuzoku.Item(r, 5) = True
            End If
            '2010/08/20 7→9999に変更<--
            '2010/05/11 追加<--

            If flexSetuzoku.Item(r, 7) = 0 Or flexSetuzoku.Item(r, 7) = 9999 Then
                ' Column 4 stays plain text when the code is 0 or 9999.
                flexSetuzoku.SetCellStyle(r, 4, "emp")
            Else
                flexSetuzoku.SetCellStyle(r, 4, "bool")
            End If
        Next

        '2009/07/14 追加 形状に応じて排気口位置の補正をする
        Dim intTempShapeType As Short = 0
        ' The previous shape is read from the label before it is overwritten with the new shape.
        intTempShapeType = CIntSafty(lblShape.Text)

        lblShape.Text = CStr(mintShapeType)
        ' The correction defaults to "0000" for every case not matched below.
        lblstrLine13Rev.Text = "0000"

        ' Shape 2 gives "0010" when the second byte of lblstrLine13 is "1". Shape 4 keeps
        ' lblstrLine13 unchanged if the previous shape was 4, and applies the shape-2 rule if it
        ' was 2.
        Select Case mintShapeType
            Case 2
                'L⇔R
                If AnsiMidB(lblstrLine13.Text, 2, 1) = "1" Then     'L/R⇔LR
                    lblstrLine13Rev.Text = "0010"
                End If
            Case 4
                If intTempShapeType = 4 Then
                    '排気位置 補正はしない
                    lblstrLine13Rev.Text = lblstrLine13.Text
                ElseIf intTempShapeType = 2 Then
                    'L or R → 両前
                    If AnsiMidB(lblstrLine13.Text, 2, 1) = "1" Then     'L/R⇔LR
                        lblstrLine13Rev.Text = "0010"
                    End If
                End If
        End Select

        ' The figure is redrawn with the new hinban, connection points and exhaust correction.
        Call DispImage(1, 0, 0, 0, 0, 0)
        '2009/06/16 追加 形状に応じて排気口位置の補正をする<

        OK_Button.Focus()

    End Sub

End Class
