' Handles the OK and Cancel buttons of a narrowing dialog that reloads a part-number list. When
' frmMain.mintHoodSelectMode is 1, it works out an in/out class from frmPropD's key and reloads
' frmHood's grid. When mintHoodReadModeAll is 1, it does no narrowing. Otherwise it picks a symbol
' code and device type from the current frmMain.flexSymbol row, the first selected figure and any
' GF symbol, then reloads frmHinSelect's grid. In both reload branches, an empty result keeps the
' dialog open; otherwise it closes with OK.
Option Strict Off
Option Explicit On

Public Class frmKensaku

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '機器リストの読み込み
        Dim strHinban As String
        Dim shrRecordKbn As Short
        Dim strKikiKbn As String
        Dim shrInOut As Short
        Dim shrTemp As Short
        Dim blnFanMode As Boolean

        Dim strKey As String
        Dim shrKikiType As Short
        Dim intRow As Integer

        Dim shrKikiFlg_N As Short ' 機器情報
        Dim shrFlg_14ZTB As Short

        Dim strHoodHinban As String
        Dim shrDefaultKikiType As Short

        Dim arrTemp() As String
        Dim shrTemp1 As Short

        Dim objZukei As Zukei

        Dim strSymbolFlg As String
        Dim intGaprow As Short
        Dim i As Short
        Dim k As Short

        '機器番号
        Dim intKikiNo As Integer
        Dim blnStamp As Boolean

        'フード品番置換
        Dim strTempHoodHinban As String
        Dim intTempKikiType As Short
        Dim blnFind As Boolean

        '機器情報初期化
        intGaprow = 0

        'フード
        If frmMain.mintHoodSelectMode = 1 Then
            ' A grid row of 0 counts as no selection, so the category is empty; otherwise it comes
            ' from column 1 of the selected row.
            If frmHood.flexHinban.Row >= 1 Then
                strKikiKbn = Trim(frmHood.flexHinban(frmHood.flexHinban.Row, 1))
            Else
                strKikiKbn = ""
            End If
            intGaprow = 0
            intKikiNo = 0
            shrInOut = 0
            strKey = ""
            strKey = frmPropD.mstrHinban 'モードレス用
            intKikiNo = basSetData.GetKikiFlg_N(strKey)

            shrFlg_14ZTB = basKikiFlg_N.GetInOut(intKikiNo)

            ' GetInOut 1 maps to 1, 3 maps to 2, and any other value maps to 0. An IsKityou_14ZTB
            ' result of 1 then overrides this with 3. Only 0 leads to "F"; for example, GetInOut 3
            ' gives 2 and so "E".
            Select Case shrFlg_14ZTB
                Case 1
                    shrInOut = 1
                Case 3
                    shrInOut = 2
                Case Else
                    shrInOut = 0
            End Select

            If basKikiFlg_N.IsKityou_14ZTB(intKikiNo) = 1 Then shrInOut = 3

            If shrInOut = 0 Then
                strHoodHinban = "F" ' 外
            Else
                strHoodHinban = "E" ' 内
            End If

            shrKikiType = 1
            ' The category is placed in the grid's Tag before the reload call.
            frmHood.flexHinban.Tag = strKikiKbn
            frmHood.Hood_Read(strHoodHinban, shrKikiType)
            ' A row count of 1 is taken as no matching device. Exit Sub returns before
            ' DialogResult is set, so the dialog stays open.
            If frmHood.flexHinban.Rows.Count = 1 Then
                MsgBox("指定条件の機器がありません。", MsgBoxStyle.OkOnly, "品番絞込み")
                Exit Sub

            End If
        ElseIf frmMain.mintHoodReadModeAll = 1 Then
            '絞込みなし
        Else
            If frmHinSelect.flexHinban.Row >= 1 Then
                strKikiKbn = Trim(frmHinSelect.flexHinban.Item(frmHinSelect.flexHinban.Row, 1))
            Else
                strKikiKbn = ""
            End If

            intGaprow = 0
            strHoodHinban = frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 4)

            shrKikiType = basCommon.CIntSafty(frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, basZumen.SymbolIdx.KikiFlg))

            If basZumen.mstrGFKigou <> "" Then
                strHoodHinban = basZumen.mstrGFKigou
                'GFの場合機器タイプが置き換わる可能性がある
                shrKikiType = basZumen.mintGFKikiType
            End If

            '初期値設定"
            intTempKikiType = 0
            shrDefaultKikiType = 1
            ReDim arrTemp(-1)
            strSymbolFlg = ""
            ' The category is reset here, so the value read from the grid above is replaced by the
            ' selected figure's field or left empty.
            strKikiKbn = ""
            'フード品番決定
            intTempKikiType = 0

            If basZumen.mcolZukeis.Count = 0 Then
                strKikiKbn = ""
                intTempKikiType = 0
            Else
                ' Only the first figure with blnSelect set is used. Its strStrings is split on
                ' commas: field 7 gives the category, field 1 the symbol code, and lngKikiType the
                ' default type.
                For Each objZukei In basZumen.mcolZukeis '図形選択一覧の先頭
                    If objZukei.blnSelect = True Then
                        shrTemp1 = basCommon.SplitStringByDelimiter(objZukei.strStrings, arrTemp, ",")
                        strKikiKbn = arrTemp(7)
                        shrDefaultKikiType = CShort(objZukei.lngKikiType)
                        strSymbolFlg = arrTemp(1)
                        intTempKikiType = 1
                        Exit For
                    End If
                Next
            End If

            intGaprow = 0

            '"符号入力
            strHoodHinban = frmMain.flexSymbol.Item(frmMain.flexSymbol.Row, 4)

            ' The symbol code's precedence is grid column 4, then a non-empty figure symbol, then
            ' the GF symbol. The device type follows the KikiFlg column, then a non-zero figure
            ' type, then mintGFKikiType.
            If intTempKikiType = 1 And strSymbolFlg <> "" Then
                strHoodHinban = strSymbolFlg
            End If
            If intTempKikiType = 1 And shrDefaultKikiType <> 0 Then
                shrKikiType = shrDefaultKikiType
            End If

            If basZumen.mstrGFKigou <> "" Then
                strHoodHinban = basZumen.mstrGFKigou
                'GFの場合機器タイプが置き換わる可能性がある
                shrKikiType = basZumen.mintGFKikiType
            End If

            frmHinSelect.flexHinban.Tag = strKikiKbn
            frmHinSelect.Gril_Hood_Read(strHoodHinban, shrKikiType)
            If frmHinSelect.flexHinban.Rows.Count = 1 Then
                MsgBox("指定条件の機器がありません。", MsgBoxStyle.OkOnly, "品番絞込み")
                Exit Sub

            End If
        End If

        ' Setting DialogResult before Close lets the caller of ShowDialog see OK.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel closes without reloading any list.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

End Class
