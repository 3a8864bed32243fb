' Fills the duct property form the first time it is activated after its Tag is set to
' "Initialize". It reads the comma-separated field string of the selected Zukei in mcolZukeis,
' finds that drawing's point rows in frmMain.flexPoint and the connected parts in
' frmMain.flexBuzai, and shows size, duct kind and both end connections. On the way it writes back
' into the main grids and into other drawings' strings. It forces the duct kind to Z9 when an end
' device passes IsQhi_Ten, IsQhi_Duct or IsQhi_Hood, and turns Z9 back into gIni.strDuctSyurui
' when none does. cboSyurui and lstDuctSyu are kept as parallel lists, with the display name and
' the code at the same index.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Public NotInheritable Class frmPropDuct
    Inherits System.Windows.Forms.Form

    '初期表示
    Private Sub frmProp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

        Dim i3, intRow1B, intRow2B, intPoint, intSide, i, i2, intSt, intPointDef As Short
        Dim strA, strKiki1, strKiki2 As String
        Dim strData() As String
        Dim strBuzai, strTenkai1, strTenkai2, strLabel As String
        Dim Zuke As Zukei = Nothing

        intPointDef = 999

        strLabel = ""
        ' Starts strData as an empty array; SplitStringByDelimiter fills it and returns the field
        ' count.
        ReDim strData(-1)
        strKiki1 = "" : strKiki2 = ""
        strTenkai1 = "" : strTenkai2 = ""

        Dim inti, lngRow_Buzai As Short
        Dim lngKikiQhi, lngBuzaiKiki As Integer
        Dim lngaa As Short
        Dim strMsg, strC As String
        Dim iA As Short
        Dim strSyurui As String

        ' The body runs only while Tag is "Initialize", and Tag is cleared at the end. Activations
        ' that happen later, such as the one after the MsgBox below closes, therefore neither
        ' reload the form nor rewrite the grids a second time.
        If Me.Tag = "Initialize" Then

            Me.Tag = "InitStart" '初期表示中


            InitiailizeControl()


            ' Later steps read and write through Zuke, so it must point at the first drawing with
            ' blnSelect set, which is the one this form edits.
            For Each Zuke In mcolZukeis
                '接続されている継ぎダクト図面を取得.
                If Zuke.blnSelect = True Then
                    Exit For
                End If
            Next

            '図面の文字列を取り出す
            '-----------------------------------------------------------
            i = SplitStringByDelimiter(Zuke.strStrings, strData, ",")

            ' With fewer than two fields nothing is shown, but Tag is still cleared. Fields used:
            ' 2 is copied into a partner's diameter, 3 is the label prefix, 6 is the point ID, 7
            ' is the duct kind code, and 8 to 10 are free sizes.
            If i > 1 Then
                '継ぎダクトの種類により炊くネームを設定
                strLabel = strData(3) & "ﾀﾞｸﾄ"
                ' Example: strData(3) = "X" gives the title "Xﾀﾞｸﾄ の情報".
                Me.Text = String.Format("{0} の情報", strLabel)
                intPoint = strData(6)

                lblSetuzoku_0.Text = ""
                lblSetuzoku_1.Text = ""
                ' mintFreeDuct is reset here and set to 1 only for A0/A1 kinds whose stored
                ' diameter is not 999.
                mintFreeDuct = 0

                mstrDuctSyuruiCode = strData(7)

                ' There is no Exit For, so every flexPoint row whose column 0 equals intPoint is
                ' handled. Each such row is one end of this duct, and column 2 ("START" or not)
                ' picks side 0 or side 1.
                For i2 = 1 To frmMain.flexPoint.Rows.Count - 1

                    If frmMain.flexPoint(i2, 0) = intPoint Then

                        intRow1B = frmMain.flexPoint(i2, 7)
                        intRow2B = frmMain.flexPoint(i2, 8)
                        strA = frmMain.flexPoint(i2, 9)

                        ' A diameter of 999 shows the free-size entry without filling the size
                        ' boxes. Otherwise, kinds A0 and A1 take their three sizes from fields 8
                        ' to 10 and pick optKei_0 or optKei_1. Any other code shows the diameter,
                        ' so 150 becomes "150φ".
                        If frmMain.flexPoint(i2, 6) = 999 Then
                            cboDsize.Text = "その他（任意設定）"
                        Else
                            If (mstrDuctSyuruiCode = "A0" Or strData(7) = "A1") Then
                                cboDsize.Text = "その他（任意設定）"
                                mintFreeDuct = 1
                                txtSize_0.Text = CIntSafty(strData(8))
                                txtSize_1.Text = CIntSafty(strData(9))
                                txtSize_2.Text = CIntSafty(strData(10))

                                If mstrDuctSyuruiCode = "A0" Then
                                    optKei_0.Checked = True
                                Else
                                    optKei_1.Checked = True
                                End If
                            Else
                                cboDsize.Text = frmMain.flexPoint(i2, 6) & "φ"
                            End If
                        End If
                        cboDsize.Tag = cboDsize.Text

                        If frmMain.flexPoint(i2, 2) = "START" Then
                            intSide = 0
                        Else
                            intSide = 1
                        End If

                        ' Column 7 holds the connected drawing's ID and column 8 its sub number; a
                        ' value of zero or less means this end is unconnected.
                        If intRow1B > 0 Then
                            chkSetuzoku(intSide).Visible = True
                            mAiteID(intSide) = intRow1B
                            mAiteSubNo(intSide) = intRow2B

                            ' Finds the partner part in flexBuzai by the ID in column 2. Column 4
                            ' gives its kind: P, p, L, or otherwise a device whose column 3 part
                            ' number is kept in strKiki1/strKiki2 for the flag checks below. The
                            ' bare label is saved in strTenkai so it can be rebuilt.
                            For i3 = 1 To frmMain.flexBuzai.Rows.Count - 1
                                If frmMain.flexBuzai(i3, 2) = intRow1B Then
                                    If frmMain.flexBuzai(i3, 4) = "P" Then
                                        lblSetuzoku(intSide).Text = "フロア継ぎ"
                                    ElseIf frmMain.flexBuzai(i3, 4) = "p" Then
                                        lblSetuzoku(intSide).Text = "フロア継ぎ（矩形）"
                                    ElseIf frmMain.flexBuzai(i3, 4) = "L" Then
                                        lblSetuzoku(intSide).Text = "立上り/立下り（同一図面）"
                                    Else
                                        lblSetuzoku(intSide).Text = "品番 " & frmMain.flexBuzai(i3, 3)

                                        If intSide = 0 Then
                                            strKiki1 = frmMain.flexBuzai(i3, 3)
                                        Else
                                            strKiki2 = frmMain.flexBuzai(i3, 3)
                                        End If
                                    End If

                                    If intSide = 0 Then
                                        strTenkai1 = lblSetuzoku(intSide).Text
                                    Else
                                        strTenkai2 = lblSetuzoku(intSide).Text
                                    End If

                                    Exit For
                                End If
                            Next

                            ' Finds the partner's own point row by ID and sub number. It appends
                            ' that row's port name (column 5) and diameter (column 6), plus width
                            ' x height when DsizeW is positive.
                            For i3 = 1 To frmMain.flexPoint.Rows.Count - 1
                                If frmMain.flexPoint(i3, 0) = intRow1B And frmMain.flexPoint(i3, 1) = intRow2B Then

                                    strBuzai = frmMain.flexPoint(i3, 5)
                                    intSt = frmMain.flexPoint(i3, 6)

                                    lblSetuzoku(intSide).Text &= vbCrLf & "　　接続口 " & strBuzai & "　　ﾀﾞｸﾄ径 " & intSt & "φ"

                                    '幅を持つときの長方形の表示
                                    If CIntSafty(frmMain.flexPoint(i3, PointIndex.DsizeW)) > 0 Then

                                        lblSetuzoku(intSide).Text &= vbCrLf & "　　　　　 　　　　(横：" & CIntSafty(frmMain.flexPoint(i3, PointIndex.DsizeW)) & " X 縦：" & CIntSafty(frmMain.flexPoint(i3, PointIndex.DsizeH)) & ")"
                                    End If

                                    '継ぎ元へ来た場合
                                    If frmMain.flexPoint(i3, 2) = "P" Or frmMain.flexPoint(i3, 2) = "p" Or frmMain.flexPoint(i3, 2) = "L" Then

                                        ' When the partner is a P, p or L joint, its diameter
                                        ' takes field 2 of this duct. If field 9 is positive,
                                        ' columns 11 and 12 also take fields 9 and 10. For any
                                        ' kind other than A1, those two columns are then set to 0,
                                        ' so only A1 keeps the copied sizes.
                                        If CIntSafty(strData(9)) > 0 Then
                                            frmMain.flexPoint(i3, 6) = strData(2)
                                            frmMain.flexPoint(i3, 11) = strData(9)
                                            frmMain.flexPoint(i3, 12) = strData(10)
                                        Else
                                            frmMain.flexPoint(i3, 6) = strData(2)
                                        End If

                                        '矩形以外の時
                                        If strData(7) <> "A1" Then
                                            '上記の時は 以前の情報に変更
                                            frmMain.flexPoint(i3, 11) = 0
                                            frmMain.flexPoint(i3, 12) = 0
                                        End If

                                        intSt = frmMain.flexPoint(i3, 6)

                                        If intSide = 0 Then
                                            ' The label is rebuilt from strTenkai, which replaces
                                            ' the lines appended above that showed the partner's
                                            ' values before they were overwritten.
                                            lblSetuzoku(intSide).Text = strTenkai1
                                        Else
                                            lblSetuzoku(intSide).Text = strTenkai2
                                        End If

                                        lblSetuzoku(intSide).Text &= vbCrLf & "　　接続口 " & strBuzai & "　　ﾀﾞｸﾄ径 " & intSt & "φ"

                                        '幅を持つときの長方形の表示
                                        If CIntSafty(frmMain.flexPoint(i3, PointIndex.DsizeW)) > 0 Then

                                            lblSetuzoku(intSide).Text &= vbCrLf & "　　　　　 　　　　(横：" & CIntSafty(frmMain.flexPoint(i3, PointIndex.DsizeW)) & " X 縦：" & CIntSafty(frmMain.flexPoint(i3, PointIndex.DsizeH)) & ")"
                                        End If
                                    End If

                                    Exit For
                                End If
                            Next

                        Else
                            ' An unconnected end is shown in red, its checkbox is hidden, and its
                            ' partner ID and sub number are zeroed.
                            lblSetuzoku(intSide).ForeColor = System.Drawing.Color.Red
                            lblSetuzoku(intSide).Text = "（未接続）"

                            chkSetuzoku(intSide).Visible = False
                            mAiteID(intSide) = 0
                            mAiteSubNo(intSide) = 0
                        End If
                    End If
                Next

                ' The code in field 7 is looked up in lstDuctSyu, and the matching index is reused
                ' for cboSyurui because both lists share positions.
                If strData(7) <> "" Then
                    cboSyurui.SelectedIndex = 0
                    '本来ならコードから行くのがすじだがレスポンス悪いので　ここを変更する時は必ず他も変更の事
                    For i3 = 0 To lstDuctSyu.Items.Count - 1
                        If lstDuctSyu.Items(i3).ToString = strData(7) Then
                            ' Tag reads "InitStart2" only while a nonzero index is assigned, so
                            ' any selection-change code that checks Tag can tell this step apart.
                            ' Tag is set back right after.
                            If i3 > 0 Then Me.Tag = "InitStart2"
                            cboSyurui.SelectedIndex = i3
                            Me.Tag = "InitStart"
                            Exit For
                        End If
                    Next

                    ' Index 0 here means either no match was found or the code sits at index 0. In
                    ' both cases the code is looked up in CodeIndexD, with single quotes doubled
                    ' for the SQL literal.
                    If cboSyurui.SelectedIndex = 0 Then
                        'グレードによってリストに無いものが読み込まれているかもしれないのでその時はここに追加
                        strSyurui = strData(7)
                        iA = 0

                        gcmdMst.CommandText = "select * from CodeIndexD WHERE Code1='DuctSyu' AND Code2='" & Replace(strSyurui, "'", "''") & "' ORDER BY RecNo"
                        gdbRDMst = gcmdMst.ExecuteReader

                        ' Only the first row is read. In eco mode 0 a row with MESC = 1 is skipped
                        ' and nothing is added; otherwise its name and the code are appended to
                        ' the two lists.
                        Do Until gdbRDMst.Read = False
                            If gIni.intEcoMode = 0 Then
                                If CIntSafty(gdbRDMst("MESC")) = 1 Then
                                    Exit Do
                                End If
                            End If

                            cboSyurui.Items.Add(Trim(gdbRDMst("Name").ToString))
                            lstDuctSyu.Items.Add(strSyurui)
                            iA = 1

                            Exit Do
                        Loop

                        gdbRDMst.Close()

                        If iA = 1 Then
                            Me.Tag = "InitStart2"
                            ' The appended entry is the last item, so selecting Count - 1 shows
                            ' it, again under the "InitStart2" Tag.
                            cboSyurui.SelectedIndex = cboSyurui.Items.Count - 1
                            Me.Tag = "InitStart"
                        End If
                    End If
                Else
                    cboSyurui.SelectedIndex = 0
                End If
                cboSyurui.Tag = cboSyurui.Text

                DispChange(strData(7))    'Z9等の状態を表示

                lngaa = 0 : lngRow_Buzai = 0 : strMsg = ""
                '矩形の表示についての処理()******************************************
                '端点の機器(new)と基点の機器(old)が「矩」と「計」の間での組み合わせなら接続とみなす
                lngKikiQhi = GetKikiFlg_N(strKiki1)
                lngBuzaiKiki = GetKikiFlg_N(strKiki2)

                ' This is the flexBuzai row for this drawing, keyed by intPoint. Its column 15 is
                ' rewritten below, and so is its column 3 when column 4 is "R".
                lngRow_Buzai = frmMain.flexBuzai.FindRow(CStr(intPoint), 1, 2, False, True, False)

                '基点の機器が設定済み
                If IsQhi_Ten(lngKikiQhi) = 1 Then lngaa = 1
                If IsQhi_Ten(lngBuzaiKiki) = 1 Then lngaa = 1

                '基点の機器が設定済み
                If IsQhi_Duct(lngKikiQhi) = 1 Then lngaa = 1
                If IsQhi_Duct(lngBuzaiKiki) = 1 Then lngaa = 1

                '基点の機器が設定済み
                If IsQhi_Hood(lngKikiQhi) = 1 Then lngaa = 1
                If IsQhi_Hood(lngBuzaiKiki) = 1 Then lngaa = 1


                ' strC starts as the selected drawing's current string and is replaced by the
                ' rebuilt string whenever the kind changes.
                strC = Zuke.strStrings  '継ぐダクトの文字列読み出し

                '基点に設定済みではあるとき()
                If lngaa = 1 Then

                    'Z9以外の設定の時 変更の可能性あり
                    If strData(7) <> "Z9" Then
                        '矩形の継ぎの表示
                        '元が機器0（空き）の時
                        If frmMain.flexBuzai(lngRow_Buzai, 15) <> "Z9" Then
                            frmMain.flexBuzai(lngRow_Buzai, 15) = "Z9"   '行き付き先の図面が2層管ダクトへ
                        End If
                        '元が継ぎの時
                        If frmMain.flexBuzai(lngRow_Buzai, 4) = "R" And frmMain.flexBuzai(lngRow_Buzai, 3) <> "Z9" Then
                            frmMain.flexBuzai(lngRow_Buzai, 3) = "Z9"      '行き付き先の品番が2層管ダクトへ
                        End If

                        If strData(7) <> "Z9" Then

                            ' Field 7 becomes Z9 and the fields are joined back with commas. For
                            ' example, i = 3 fields a, b, Z9 give "a,b,Z9".
                            strData(7) = "Z9"

                            'ダクトの種類の文字列を入れる
                            '------------------------------------------
                            Zuke.strStrings = ""
                            For inti = 0 To i - 1
                                Zuke.strStrings = Zuke.strStrings & strData(inti)
                                If inti <> i - 1 Then
                                    Zuke.strStrings = Zuke.strStrings & ","
                                End If
                            Next

                            strC = Zuke.strStrings

                            '初期ダクト設定文字列を変更
                            '-------------------------------------
                            For Each Zuke In mcolZukeis
                                If Zuke.blnSelect = True Then

                                Else
                                    i = SplitStringByDelimiter(Zuke.strStrings, strData, ",")

                                    If i > 1 Then
                                        If strData(6) = intPoint Then
                                            Zuke.strStrings = strC
                                        End If
                                    End If
                                End If
                                Zuke = Nothing
                            Next

                            ' Splitting the other drawings overwrote strData and i, so the
                            ' selected drawing is found and split again. This also leaves Zuke
                            ' pointing at it for the GetDuct call at the end.
                            For Each Zuke In mcolZukeis
                                '接続されている継ぎダクト図面を取得.
                                If Zuke.blnSelect = True Then
                                    Exit For
                                End If
                            Next
                            i = SplitStringByDelimiter(Zuke.strStrings, strData, ",")

                        End If

                    End If

                    'Z9の設定の時
                    If strData(7) = "Z9" Then

                        ' With Z9 the kind lists shrink to the single 2-layer duct entry and the
                        ' combo is disabled, so the kind cannot be changed here.
                        cboSyurui.Items.Clear()
                        cboSyurui.Items.Add("2層管ダクト")
                        lstDuctSyu.Items.Clear()
                        lstDuctSyu.Items.Add("Z9")


                        cboSyurui.SelectedIndex = 0
                        cboSyurui.Tag = cboSyurui.Text
                        cboSyurui.Enabled = False
                    End If
                Else
                    ' No end has a flagged device, but the kind is Z9. The user is told, and the
                    ' grid cells and strings go back to gIni.strDuctSyurui in the same way as the
                    ' Z9 branch above.
                    If strData(7) = "Z9" Then

                        strMsg = "2層管ダクトが設定されています。" & vbCrLf & "ﾀﾞｸﾄ種類を変更します。"
                        MsgBox(strMsg, MsgBoxStyle.Information, "ﾀﾞｸﾄ種類")


                        '元が機器0（空き）の時
                        If frmMain.flexBuzai(lngRow_Buzai, 15) = "Z9" Then
                            frmMain.flexBuzai(lngRow_Buzai, 15) = gIni.strDuctSyurui
                        End If
                        '元が継ぎの時
                        If frmMain.flexBuzai(lngRow_Buzai, 4) = "R" And frmMain.flexBuzai(lngRow_Buzai, 3) = "Z9" Then
                            frmMain.flexBuzai(lngRow_Buzai, 3) = gIni.strDuctSyurui
                        End If

                        If strData(7) = "Z9" Then

                            strData(7) = gIni.strDuctSyurui

                            'ダクトの種類の文字列を入れる
                            '------------------------------------------
                            Zuke.strStrings = ""
                            For inti = 0 To i - 1
                                Zuke.strStrings = Zuke.strStrings & strData(inti)
                                If inti <> i - 1 Then
                                    Zuke.strStrings = Zuke.strStrings & ","
                                End If
                            Next

                            strC = Zuke.strStrings

                            '初期ダクト設定文字列を変更
                            '-------------------------------------
                            For Each Zuke In mcolZukeis
                                If Zuke.blnSelect = True Then

                                Else
                                    i = SplitStringByDelimiter(Zuke.strStrings, strData, ",")

                                    If i > 1 Then
                                        If strData(6) = intPoint Then
                                            Zuke.strStrings = strC
                                        End If
                                    End If
                                End If
                                Zuke = Nothing
                            Next

                            For Each Zuke In mcolZukeis
                                '接続されている継ぎダクト図面を取得.
                                If Zuke.blnSelect = True Then
                                    Exit For
                                End If
                            Next
                            i = SplitStringByDelimiter(Zuke.strStrings, strData, ",")

                        End If

                        'ダクトの種類が合っていればそれを表示
                        If strData(7) <> "" Then
                            ' Reselects by code as before, but without the Tag switch and without
                            ' the CodeIndexD fallback.
                            cboSyurui.SelectedIndex = 0
                            '本来ならコードから行くのがすじだがレスポンス悪いので ここを変更する時は必ず他も変更の事
                            For i3 = 0 To lstDuctSyu.Items.Count - 1
                                If lstDuctSyu.Items(i3).ToString = strData(7) Then
                                    cboSyurui.SelectedIndex = i3
                                    Exit For
                                End If
                            Next
                        Else
                            cboSyurui.SelectedIndex = 0
                        End If
                        cboSyurui.Tag = cboSyurui.Text

                    End If
                End If
                ' Zuke is the selected drawing again at this point, and its string, possibly
                ' rewritten above, is passed to GetDuct.
                GetDuct(Zuke.strStrings)
                Zuke = Nothing
            End If

            ' Clearing Tag ends the initialization phase; from now on, activations skip the body.
            Me.Tag = ""
            OK_Button.Focus()
            mintInfoWindowSw = 1 '前回の表示ウィンドウを保存

        End If

    End Sub

End Class
