' Rebuilds the preview labels and picture whenever the current cell of flexKikiList moves. The
' selected row's columns become three text blocks: lblLabel, lblKikiType together with
' lblKikiType2, and lblKokei. A symbol is then drawn on a freshly created white bitmap. First the
' text is built from grid cells, then maker data is read from MstHin0New through the shared
' gcmdMst command and gdbRDMst reader. Finally a Zukei is configured from columns 19 and 24, sized
' from tbl_Hontai, tbl_Hontai_PAC or tbl_SilenceBOX, possibly re-typed from a tblZukeiD row, and
' drawn. Each reader is closed before the shared command runs its next query, and the bitmap
' device context is released at the end on every path.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid

Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every move of the grid's current cell, including a column-only move. Everything
    ''' shown is rebuilt from the current row, so nothing depends on which row was selected before.
    ''' </summary>
    Private Sub flexKikiList_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles flexKikiList.RowColChange
        '-------------------------------------------------------------------------------
        ' 動作環境　WindowsXP Pro.sp3/VB6.0 sp6
        ' 処理概要　選択行が変わる時の処理
        '   作成　2008.03.18
        '-------------------------------------------------------------------------------

        'データの設定
        Dim tstrHead(3), strLabel, strKikiData, strDetail1, tstr As String
        Dim strWK As String
        Dim Zukei1 As Zukei
        Dim lngOldZumenID As Integer
        Dim lngSetPosX, lngSetPosY As Integer
        Dim intLoop As Short
        Dim intSizeW, intSizeD As Short
        Dim wPict As Integer
        Dim sngShift, sngRatio As Single
        Dim sngBaseX, sngBaseY, sngSizeX, sngSizeY As Single
        Dim intLblPos As Short
        Dim strCodeName As String
        Dim intMeisyou As Short
        Dim intMeisyouType As Short
        Dim intTuti As Short
        Dim strZumen As String
        Dim intPos As Short
        Dim strListKandou As String
        Dim intIdx As Short


        ' While mintKikiSet is zero the handler leaves every label and the picture exactly as they
        ' were, so it can safely fire while the grid is still being filled.
        If mintKikiSet = 0 Then
            Exit Sub
        End If

        ' Row numbers below 1 are not data rows here. Returning early means the later Item(Row, n)
        ' reads always address a real data row.
        If flexKikiList.Row < 1 Then
            Exit Sub
        End If

        '家電法対応　税抜き表記
        Dim intTaxFlg As Short
        intTaxFlg = gIni.intTaxFlg

        lblLabel.Text = ""
        '型番ラベルの作成
        strLabel = ""
        ' Column 24 chooses one of three layouts for the model block: the exact kind "ﾀﾞｸﾄ", the
        ' three named duct kinds, or any other device. Every layout ends with exactly three line
        ' breaks, so the lines appended below always start at the same row of lblLabel.
        If flexKikiList.Item(flexKikiList.Row, 24) = "ﾀﾞｸﾄ" Then
            strLabel = strLabel & vbCrLf
            ' The AnsiLenB measure of column 11 decides the gap before 一式. For example, a value
            ' measuring 28 is joined directly to 一式, while one measuring 27 or less gets a
            ' separating space.
            If AnsiLenB(flexKikiList.Item(flexKikiList.Row, 11)) > 27 Then
                strLabel = strLabel & Trim(flexKikiList.Item(flexKikiList.Row, 11)) & "一式"
            Else
                strLabel = strLabel & Trim(flexKikiList.Item(flexKikiList.Row, 11)) & " 一式"
            End If
            strLabel = strLabel & vbCrLf
            strLabel = strLabel & vbCrLf

        ElseIf flexKikiList.Item(flexKikiList.Row, 24) = "排気ﾀﾞｸﾄ" Or flexKikiList.Item(flexKikiList.Row, 24) = "給気ﾀﾞｸﾄ" Or flexKikiList.Item(flexKikiList.Row, 24) = "ﾀﾞｸﾄ(その他)" Then
            ' Padding with 20 spaces and then cutting with AnsiLeftB to 20 puts 一式 at a fixed
            ' position whatever the model length. Longer model text is cut off at 20.
            strLabel = strLabel & AnsiLeftB(Trim(flexKikiList.Item(flexKikiList.Row, 11)) & Space(20), 20) & "一式"
            strLabel = strLabel & vbCrLf
            strLabel = strLabel & vbCrLf
            strLabel = strLabel & vbCrLf

        Else
            '型式
            '文字列の幅を調べてなければ改行を入れる
            strWK = ""
            strWK = flexKikiList.Item(flexKikiList.Row, 11)
            ' A model text containing "グリルなし" is not shown at all. Twenty blank units are written
            ' instead, and the quantity from column 13 is counted in ヶ所 rather than 台. For
            ' example, a quantity of 2 gives twenty spaces followed by "2ヶ所".
            If strWK.IndexOf("グリルなし") >= 0 Then
                strWK = ""
                strLabel = strLabel & AnsiLeftB(Trim(strWK) & Space(20), 20) & Trim(flexKikiList.Item(flexKikiList.Row, 13)) & "ヶ所"
            Else
                strLabel = strLabel & AnsiLeftB(Trim(strWK) & Space(20), 20) & Trim(flexKikiList.Item(flexKikiList.Row, 13)) & "台"
            End If
            strLabel = strLabel & vbCrLf

            'サイズ一覧
            '文字列の幅を調べてなければ改行を入れる
            'Label1に入力したフォントから幅を算出

            Dim target_str As String
            Dim intFontSize As Integer
            ' The size list in column 12 is measured with GetTextWidth at font size 3, with a
            ' trailing line break, against a limit of 200. Only text wider than 200 is split
            ' across two lines.
            target_str = Trim(flexKikiList.Item(flexKikiList.Row, 12))
            intFontSize = 3
            strZumen = target_str & vbCrLf
            Dim intW As Integer
            intW = GetTextWidth(strZumen, intFontSize)
            '2008/03/25　専用ボタンの場合、文字幅200
            If intW > 200 Then

                'このフォントの場合
                '半角：2文字
                '全角：3文字
                'ぐらいの比率で折り返しか？
                Dim t_str2, t_str3 As String
                Dim i As Short
                Dim j As Short
                Dim intLine As Short
                t_str2 = ""
                t_str3 = ""
                'まず、全文字を１行に表示した時の位置を求める。
                'スペースは無視して求める。
                j = Len(target_str)
                For i = 1 To j
                    If (Mid(target_str, i, 1) = " ") Or (Mid(target_str, i, 1) = "　") Then
                        GoTo JUMP
                    End If
                    t_str2 = t_str2 & Mid(target_str, i, 1)
JUMP:
                Next

                'その位置から戻していき、文字巾に収まったところを求める
                intLine = Len(t_str2)
                ' Works backwards from the full length. Each pass keeps the first i-1 characters
                ' as the first line and the rest as the second, stopping at the first head whose
                ' width is 200 or less. For example, with 10 characters the first try is 9 plus 1,
                ' then 8 plus 2. If nothing fits, the loop ends with an empty head and the whole
                ' text as the tail.
                For i = intLine To 1 Step -1
                    target_str = Strings.Left(t_str2, (i - 1))
                    t_str3 = Strings.Right(t_str2, Len(t_str2) - (i - 1))
                    strZumen = target_str & vbCrLf
                    intW = GetTextWidth(strZumen, intFontSize)
                    If intW <= 200 Then
                        Exit For
                    End If
                Next

                ' Both the wrapped and the unwrapped branches emit exactly two lines. This keeps
                ' the three-line-break total of the other two layouts.
                strLabel = strLabel & target_str & vbCrLf
                strLabel = strLabel & t_str3 & " 　" & vbCrLf
            Else
                strLabel = strLabel & Trim(flexKikiList.Item(flexKikiList.Row, 12)) & vbCrLf
                strLabel = strLabel & vbCrLf
            End If
        End If


        '-----------------------------------------------------------------------------------------
        '屋外の他階設置の詳細部分
        '-----------------------------------------------------------------------------------------
        Dim intNo As Short
        Dim strRoofUnit As String
        strRoofUnit = ""
        intNo = 0
        ' Codes 31 and 41 in column 18 reassign strLabel rather than append to it. Everything
        ' built above is discarded and replaced by the heading and the model in parentheses. An
        ' extra blank line is added when gintLegend_Notch_D is 1.
        If flexKikiList.Item(flexKikiList.Row, 18) = 31 Or flexKikiList.Item(flexKikiList.Row, 18) = 41 Then
            strLabel = "(他階への設置位置)"
            strLabel = strLabel & vbCrLf
            strLabel = strLabel & "(" & Trim(flexKikiList.Item(flexKikiList.Row, 11)) & ")"
            strLabel = strLabel & vbCrLf
            strLabel = strLabel & vbCrLf

            If gintLegend_Notch_D = 1 Then
                strLabel = strLabel & vbCrLf
            End If

        Else
            ' With the notch flag on, an airflow line is written only when column 35 is not blank
            ' and column 18 is outside the listed codes. Those codes are 341, 342, 441 and 442, 33
            ' and 330–339, 32, 34, 3401, 43 and 430–439, 42, 44, and 4401. Their branches write
            ' nothing here.
            If gintLegend_Notch_D = 1 Then
                If Trim(flexKikiList.Item(flexKikiList.Row, 35)) = "" Then
                Else
                    If flexKikiList.Item(flexKikiList.Row, 18) = 341 _
                    Or flexKikiList.Item(flexKikiList.Row, 18) = 342 _
                    Or flexKikiList.Item(flexKikiList.Row, 18) = 441 _
                    Or flexKikiList.Item(flexKikiList.Row, 18) = 442 Then
                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 33 _
                        Or (flexKikiList.Item(flexKikiList.Row, 18) >= 330 And flexKikiList.Item(flexKikiList.Row, 18) <= 339) Then
                        '屋外排気の場合　"r4-1"などが入る　下のように変換する
                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 32 Then
                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 34 Then
                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 3401 Then
                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 43 _
                    Or (flexKikiList.Item(flexKikiList.Row, 18) >= 430 And flexKikiList.Item(flexKikiList.Row, 18) <= 439) Then
                        '屋外給気の場合　"r4-1"などが入る　下のように変換する
                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 42 Then
                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 44 Then
                    ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 4401 Then
                    Else
                        Dim strSetting, strColor, strKeishiki As String
                        strSetting = ""
                        strKeishiki = ""
                        strColor = ""

                        ' A value of exactly "---" gets a space after the colon, while any other
                        ' value follows the colon directly.
                        If Trim(flexKikiList.Item(flexKikiList.Row, 35)) = "---" Then
                            strKeishiki = "風量設定： " & Trim(flexKikiList.Item(flexKikiList.Row, 35))
                        Else
                            strKeishiki = "風量設定：" & Trim(flexKikiList.Item(flexKikiList.Row, 35))
                        End If
                        If gintLegend_HoodCLR_D = 1 Then
                            If Trim(flexKikiList.Item(flexKikiList.Row, 37)) <> "" Then
                                strColor = "ﾌｰﾄﾞ色：" & Trim(flexKikiList.Item(flexKikiList.Row, 37))
                                ' The airflow text is padded and cut to 17 units so that the hood
                                ' colour from column 37 starts at a fixed column on the same line.
                                ' When column 37 is blank, only the airflow text is written.
                                strSetting = AnsiLeftB(Trim(strKeishiki) & Space(20), 17) & strColor
                                strLabel = strLabel & strSetting
                            Else
                                strLabel = strLabel & strKeishiki
                            End If
                        Else
                            strLabel = strLabel & strKeishiki
                        End If
                    End If
                End If

                ' This line break is appended whenever the notch flag is on, even when nothing was
                ' written above. The label keeps the same number of lines for every row.
                strLabel = strLabel & vbCrLf
            Else
                If gintLegend_HoodCLR_D = 1 Then
                    '-----------------------------------------------------------------------------------------
                    'フード色
                    '-----------------------------------------------------------------------------------------
                    Dim strWork As String
                    Dim strWKColor As String
                    strWork = ""
                    strWKColor = ""
                    If Trim(flexKikiList.Item(flexKikiList.Row, 37)) <> "" Then
                        strWKColor = "ﾌｰﾄﾞ色：" & Trim(flexKikiList.Item(flexKikiList.Row, 37))
                        strWork = AnsiLeftB(Trim(strWork) & Space(30), 17) & strWKColor
                        strLabel = strLabel & strWork
                    Else
                    End If
                    strLabel = strLabel & vbCrLf

                End If
            End If
        End If
        ' The tax flag is restored before lblLabel is assigned. Nothing between the capture and
        ' this line writes to it in the shown code.
        gIni.intTaxFlg = intTaxFlg
        lblLabel.Text = strLabel

        'タイプ　2行目を消しておく
        lblKikiType2.Text = ""

        '給排気
        strKikiData = flexKikiList.Item(flexKikiList.Row, 8)
        ' StrConv with vbWide turns column 8 into full-width characters before it becomes the
        ' first line of lblKikiType.
        strKikiData = StrConv(strKikiData, vbWide, 0)
        '-------------------------------------------------------------------------------
        '2行目（風量設定）
        '-------------------------------------------------------------------------------
        strLabel = ""
        strLabel = strLabel & strKikiData & vbCrLf


        '------------------------------------------------------------------------
        '家電法への対応のため、給排ファンの時、平仮名の"給排"ラベルつける
        '------------------------------------------------------------------------
        Dim intKikiFlg As Integer
        ' The category of the column 25 product is tested before any column 18 code. A row that is
        ' Sonota, Air, AirRAC or PAC never reaches the code branches below, so lblKikiType2 stays
        ' empty for it.
        intKikiFlg = GetKikiFlg_N(flexKikiList.Item(flexKikiList.Row, 25))
        If IsSonota(intKikiFlg) = 1 Then
            strLabel = strLabel & "循環"
        ElseIf IsAir(intKikiFlg) = 1 Then
            strLabel = strLabel & "空調"
        ElseIf IsAirRAC(intKikiFlg) = 1 Then
            strLabel = strLabel & "空調"
        ElseIf IsPAC(intKikiFlg) = 1 Then
            strLabel = strLabel & "空調"
        ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 2 Then
            strLabel = strLabel & "局所"

        ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 1 Then
            strLabel = strLabel & "常時"

        ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 21 Then
            strLabel = strLabel & "局所"

        ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 11 Then
            strLabel = strLabel & "常時"

        ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 3 Then
            ' Code 3 is written as 給排 only when column 24 is exactly "給排ﾌｰﾄﾞ"; any other kind
            ' gives 排気.
            If flexKikiList.Item(flexKikiList.Row, 24) = "給排ﾌｰﾄﾞ" Then
                strLabel = strLabel & "給排"

            Else
                strLabel = strLabel & "排気"

            End If
        Else
            '-----------------------------------------------------------------------------------------
            '3行目(給排気タイプ)
            '屋外排気関係の場合、Grille/Hoodの種類も表示
            '-----------------------------------------------------------------------------------------
            If flexKikiList.Item(flexKikiList.Row, 18) = 33 Or (flexKikiList.Item(flexKikiList.Row, 18) >= 330 And flexKikiList.Item(flexKikiList.Row, 18) <= 339) Then '屋外排気の場合　"r4-1"などが入る　下のように変換する
                ' For code 33 or 330–339, the code Mod 330 becomes the key for the
                ' Grille_Destination name, followed by ":" and column 35. For example, 335 gives
                ' key "5", while 33 gives key "33" because 33 Mod 330 is 33. The result is shown
                ' in parentheses on a second line and copied into lblKikiType2.
                strLabel = strLabel & "排気"
                intNo = CIntSafty(flexKikiList.Item(flexKikiList.Row, 18)) Mod 330
                strRoofUnit = SetCodeFiguretoName("Grille_Destination", CStr(intNo))
                strRoofUnit = strRoofUnit & ":" & flexKikiList.Item(flexKikiList.Row, 35)
                strLabel = strLabel & vbCrLf & "(" & strRoofUnit & ")"
                lblKikiType2.Text = "(" & strRoofUnit & ")" & vbCrLf
            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 34 Or flexKikiList.Item(flexKikiList.Row, 18) = 3401 Then
                strLabel = strLabel & "排気"

                ' Code 34 is labelled 立下り and 3401 is labelled 立上り. Both then take column 35 after
                ' the colon and fill lblKikiType2 the same way the grille codes do.
                If flexKikiList.Item(flexKikiList.Row, 18) = 34 Then
                    strRoofUnit = "立下り"
                Else
                    strRoofUnit = "立上り"
                End If

                strRoofUnit = strRoofUnit & ":" & flexKikiList.Item(flexKikiList.Row, 35)
                strLabel = strLabel & vbCrLf
                strLabel = strLabel & "(" & strRoofUnit & ")"
                lblKikiType2.Text = "(" & strRoofUnit & ")" & vbCrLf

            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 31 Then
                strLabel = strLabel & "排気"
            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 32 Then '天井の場合
                ' Code 32, like code 42 further down, is always labelled 立上り. No destination
                ' lookup is made for these codes.
                strLabel = strLabel & "排気"
                strRoofUnit = "立上り"

                strRoofUnit = strRoofUnit & ":" & flexKikiList.Item(flexKikiList.Row, 35)
                strLabel = strLabel & vbCrLf
                strLabel = strLabel & "(" & strRoofUnit & ")"

                lblKikiType2.Text = "(" & strRoofUnit & ")" & vbCrLf
            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 4 Then '天井の場合
                ' Code 4 mirrors code 3, giving 給排 for "給排ﾌｰﾄﾞ" and 給気 for any other kind in
                ' column 24.
                If flexKikiList.Item(flexKikiList.Row, 24) = "給排ﾌｰﾄﾞ" Then
                    strLabel = strLabel & "給排"
                Else
                    strLabel = strLabel & "給気"
                End If
            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 43 Or (flexKikiList.Item(flexKikiList.Row, 18) >= 430 And flexKikiList.Item(flexKikiList.Row, 18) <= 439) Then  '屋外給気の場合　"r4-1"などが入る　下のように変換する
                strLabel = strLabel & "給気"
                ' This is the supply-side counterpart of the 33 branch: codes 43 and 430–439 are
                ' reduced Mod 430. For example, 432 gives Grille_Destination key "2".
                intNo = CIntSafty(flexKikiList.Item(flexKikiList.Row, 18)) Mod 430
                strRoofUnit = SetCodeFiguretoName("Grille_Destination", CStr(intNo))
                strRoofUnit = strRoofUnit & ":" & flexKikiList.Item(flexKikiList.Row, 35)
                strLabel = strLabel & vbCrLf & "(" & strRoofUnit & ")"
                lblKikiType2.Text = "(" & strRoofUnit & ")" & vbCrLf
            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 44 Or flexKikiList.Item(flexKikiList.Row, 18) = 4401 Then
                strLabel = strLabel & "給気"
                If flexKikiList.Item(flexKikiList.Row, 18) = 44 Then
                    strRoofUnit = "立下り"
                Else
                    strRoofUnit = "立上り"
                End If

                strRoofUnit = strRoofUnit & ":" & flexKikiList.Item(flexKikiList.Row, 35)
                strLabel = strLabel & vbCrLf
                strLabel = strLabel & "(" & strRoofUnit & ")"
                lblKikiType2.Text = "(" & strRoofUnit & ")" & vbCrLf
            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 41 Then
                strLabel = strLabel & "給気"

            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 42 Then
                strLabel = strLabel & "給気"
                strRoofUnit = "立上り"

                strRoofUnit = strRoofUnit & ":" & flexKikiList.Item(flexKikiList.Row, 35)
                strLabel = strLabel & vbCrLf
                strLabel = strLabel & "(" & strRoofUnit & ")"
                lblKikiType2.Text = "(" & strRoofUnit & ")" & vbCrLf

            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 341 Or flexKikiList.Item(flexKikiList.Row, 18) = 342 Then  '屋外排気の場合　"r4-1"などが入る　下のように変換する
                strLabel = strLabel & "排気"
                ' Codes 341 and 342 reduce Mod 340 to 1 or 2, and subtracting 1 gives
                ' Hood_Destination keys "0" and "1". For example, 342 becomes key "1".
                intNo = CIntSafty(flexKikiList.Item(flexKikiList.Row, 18)) Mod 340
                intNo = intNo - 1
                strRoofUnit = SetCodeFiguretoName("Hood_Destination", CStr(intNo))
                strRoofUnit = strRoofUnit & ":" & flexKikiList.Item(flexKikiList.Row, 35)
                strLabel = strLabel & vbCrLf & "(" & strRoofUnit & ")"
                lblKikiType2.Text = "(" & strRoofUnit & ")" & vbCrLf

            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 441 Or flexKikiList.Item(flexKikiList.Row, 18) = 442 Then  '屋外給気の場合　"r4-1"などが入る　下のように変換する
                strLabel = strLabel & "給気"
                ' Codes 441 and 442 follow the same arithmetic with 440, giving keys "0" and "1".
                intNo = CIntSafty(flexKikiList.Item(flexKikiList.Row, 18)) Mod 440
                intNo = intNo - 1
                strRoofUnit = SetCodeFiguretoName("Hood_Destination", CStr(intNo))
                strRoofUnit = strRoofUnit & ":" & flexKikiList.Item(flexKikiList.Row, 35)
                strLabel = strLabel & vbCrLf & "(" & strRoofUnit & ")"
                lblKikiType2.Text = "(" & strRoofUnit & ")" & vbCrLf


            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 6 Then
                ' Codes 6 to 10 and 70 to 74 add a fixed part name. Any code not listed in this
                ' chain adds nothing after the first line of the label.
                strLabel = strLabel & "ﾁｬﾝﾊﾞｰ"
            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 7 Then
                strLabel = strLabel & "Ｙ管"
            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 8 Then
                strLabel = strLabel & "片落管"
            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 9 Then
                strLabel = strLabel & "TY管"
            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 10 Then
                strLabel = strLabel & "消音Box"
            ElseIf flexKikiList.Item(flexKikiList.Row, 18) = 70 _
                Or flexKikiList.Item(flexKikiList.Row, 18) = 71 _
                Or flexKikiList.Item(flexKikiList.Row, 18) = 72 _
                Or flexKikiList.Item(flexKikiList.Row, 18) = 73 _
                Or flexKikiList.Item(flexKikiList.Row, 18) = 74 Then
                strLabel = strLabel & "合流管"
            End If
        End If

        If Trim(lblKikiType2.Text) <> "" Then
            lblKikiType.Text = strLabel & vbCrLf
        Else
            lblKikiType.Text = strLabel & vbCrLf
        End If

        'トレース図
        Dim str, strKouki, strMaker As String
        strMaker = ""
        strKouki = ""
        ' Column 11 is looked up in MstHin0New with single quotes doubled. If several rows match,
        ' the last one read supplies both values. With no match, lblKokei receives only line
        ' breaks.
        strWK = Trim(flexKikiList.Item(flexKikiList.Row, 11))
        gcmdMst.CommandText = "select * from MstHin0New  WHERE Hinban='" & Replace(strWK, "'", "''") & "'"
        gdbRDMst = gcmdMst.ExecuteReader()
        Do While gdbRDMst.Read
            strMaker = gdbRDMst.Item("D_Name").ToString
            strKouki = gdbRDMst.Item("D_Data").ToString
        Loop
        ' The shared reader must be closed before gcmdMst runs another query. Later lookups in
        ' this method reuse both the command and the reader variable.
        gdbRDMst.Close()

        If strMaker <> "" Then
            strLabel = strMaker
        Else
            strLabel = ""
        End If

        strLabel = strLabel & vbCrLf

        '工期
        If strKouki <> "" Then
            strLabel = strLabel & strKouki
        Else
            strLabel = strLabel & ""
        End If

        lblKokei.Text = strLabel & vbCrLf

        ' A new Zukei is created for each selection, so no type, size or string from the previous
        ' row is carried into this drawing.
        Zukei1 = New Zukei

        ' Every size below is a multiple of intPos through m2b. The base point is 20 and 20, and
        ' intPos is 2; for example, m2b(2) * intPos equals m2b(2) * 2.
        lngSetPosX = 20
        lngSetPosY = 20
        intLblPos = 1
        '2008/03/31
        intPos = 2

        leadPicturePaste.CreateBitmap(1654, 1169, 24)
        leadPicturePaste.Fill(RGB(255, 255, 255))
        wPict = leadPicturePaste.GetClientDC


        '作成にあたっての倍率を設定
        L_W.Ratio = 0.7
        L_W.OffsetX = 0
        L_W.OffsetY = 0
        intMeisyou = flexKikiList.Item(flexKikiList.Row, 19)
        ' When column 23 is "SW", no symbol is drawn and the bitmap stays white.
        If flexKikiList.Item(flexKikiList.Row, 23) = "SW" Then
        ElseIf flexKikiList.Item(flexKikiList.Row, 24) = "ﾀﾞｸﾄ" Then
            strCodeName = "1,R,50,50φ,Duct50,5,36,D0"
            Zukei1.intType = 43
            ' The duct line runs vertically. It starts 15 above the base at Y 5, X 20 and ends
            ' m2b(2) * 2 lower at the same X, with lngValue3 and lngValue4 repeating the end
            ' point.
            Zukei1.lngValue1 = lngSetPosY - 15 '- Grille幅
            Zukei1.lngValue2 = lngSetPosX '- Grille幅
            Zukei1.lngValue5 = lngSetPosY - 15 + m2b(2) * intPos
            Zukei1.lngValue6 = lngSetPosX
            Zukei1.lngValue3 = Zukei1.lngValue5
            Zukei1.lngValue4 = Zukei1.lngValue6
            strCodeName = "1,R,50,50φ,Duct50,5,36,D0"
            Dim arstrColorName() As String
            Dim intDuctStringsSize As Short
            Dim strDadd, strNode As String
            Dim intSSize As Short
            ReDim arstrColorName(-1)
            ' Column 23 is split on "-" before the array is reused for the template fields. Part 0
            ' and the integer of part 1 must be saved first because SplitStringByDelimiter
            ' overwrites the array. For example, "A-100" turns the template into
            ' "1,R,100,100φ,Duct100,5,36,A".
            strNode = flexKikiList.Item(flexKikiList.Row, 23)
            strDadd = ""
            intSSize = 0
            arstrColorName = strNode.Split(CChar("-"))
            strDadd = arstrColorName(0)
            intSSize = CIntSafty(arstrColorName(1))
            intDuctStringsSize = SplitStringByDelimiter(strCodeName, arstrColorName, ",")
            arstrColorName(2) = CStr(intSSize)
            arstrColorName(3) = CStr(intSSize) & "φ"
            arstrColorName(4) = "Duct" & CInt(intSSize)
            arstrColorName(7) = strDadd
            Zukei1.strStrings = ""
            ' The fields are joined back with commas, with no comma after the last field.
            For intLoop = 0 To intDuctStringsSize - 1 '配列Ｘ
                Zukei1.strStrings = Zukei1.strStrings & arstrColorName(intLoop)
                If intLoop = intDuctStringsSize - 1 Then
                Else
                    Zukei1.strStrings = Zukei1.strStrings & ","
                End If
            Next
            ' The diameter chooses the lngValue7 value: 50 gives 4, 75 gives 22, 350 gives 11, and
            ' 999 gives 10. A diameter not listed here leaves lngValue7 untouched.
            Select Case intSSize
                Case 50
                    Zukei1.lngValue7 = 4
                Case 100
                    Zukei1.lngValue7 = 5
                Case 125
                    Zukei1.lngValue7 = 6
                Case 150
                    Zukei1.lngValue7 = 7
                Case 200
                    Zukei1.lngValue7 = 8
                Case 250
                    Zukei1.lngValue7 = 9
                Case 300
                    Zukei1.lngValue7 = 10
                Case 350
                    Zukei1.lngValue7 = 11
                Case 999
                    Zukei1.lngValue7 = 10
                Case 75
                    Zukei1.lngValue7 = 22
            End Select
            Zukei1.lngGroopNo = 1

            Zukei1.Draw(wPict)

        ElseIf flexKikiList.Item(flexKikiList.Row, 24) = "排気ﾀﾞｸﾄ" Or flexKikiList.Item(flexKikiList.Row, 24) = "給気ﾀﾞｸﾄ" Or flexKikiList.Item(flexKikiList.Row, 24) = "ﾀﾞｸﾄ(その他)" Then
            ' This is the same construction as the "ﾀﾞｸﾄ" branch, with two differences: the
            ' template ends in "C0", and size 999 maps to 12 instead of 10.
            strCodeName = "1,R,50,50φ,Duct50,5,36,C0"
            Zukei1.intType = 43
            Zukei1.lngValue1 = lngSetPosY - 15 '- Grille幅
            Zukei1.lngValue2 = lngSetPosX '- Grille幅
            Zukei1.lngValue5 = lngSetPosY - 15 + m2b(2) * intPos
            Zukei1.lngValue6 = lngSetPosX
            Zukei1.lngValue3 = Zukei1.lngValue5
            Zukei1.lngValue4 = Zukei1.lngValue6
            strCodeName = "1,R,50,50φ,Duct50,5,36,C0"
            Dim arstrColorName() As String
            Dim intDuctStringsSize As Short
            Dim strDadd, strNode As String
            Dim intSSize As Short
            ReDim arstrColorName(-1)
            strNode = flexKikiList.Item(flexKikiList.Row, 23)
            strDadd = ""
            intSSize = 0
            arstrColorName = strNode.Split(CChar("-"))
            strDadd = arstrColorName(0)
            intSSize = CIntSafty(arstrColorName(1))
            intDuctStringsSize = SplitStringByDelimiter(strCodeName, arstrColorName, ",")
            arstrColorName(2) = CStr(intSSize)
            arstrColorName(3) = CStr(intSSize) & "φ"
            arstrColorName(4) = "Duct" & CInt(intSSize)
            arstrColorName(7) = strDadd
            Zukei1.strStrings = ""
            For intLoop = 0 To intDuctStringsSize - 1 '配列Ｘ
                Zukei1.strStrings = Zukei1.strStrings & arstrColorName(intLoop)
                If intLoop = intDuctStringsSize - 1 Then
                Else
                    Zukei1.strStrings = Zukei1.strStrings & ","
                End If
            Next

            Select Case intSSize
                Case 50
                    Zukei1.lngValue7 = 4
                Case 100
                    Zukei1.lngValue7 = 5
                Case 125
                    Zukei1.lngValue7 = 6
                Case 150
                    Zukei1.lngValue7 = 7
                Case 200
                    Zukei1.lngValue7 = 8
                Case 250
                    Zukei1.lngValue7 = 9
                Case 300
                    Zukei1.lngValue7 = 10
                Case 350
                    Zukei1.lngValue7 = 11
                Case 999
                    Zukei1.lngValue7 = 12
                Case 75
                    Zukei1.lngValue7 = 22
            End Select
            Zukei1.lngGroopNo = 1

            Zukei1.Draw(wPict)

        Else
            ' The symbol type comes from column 19. It is set before any sizing so that the type
            ' checks below act on it. The remapping from tblZukeiD only happens after all sizes
            ' are set.
            Zukei1.intType = intMeisyou
            Zukei1.lngValue1 = lngSetPosY '- Grille幅
            Zukei1.lngValue2 = lngSetPosX '- Grille幅

            ' Type 921 is drawn as type 5, with a string whose eleventh field (index 10) is "3".
            If intMeisyou = 921 Then
                Zukei1.intType = 5
                Zukei1.strStrings = ",,,,,,,,,,3"
            End If

            ' This is the first sizing pass. The listed outdoor and unit types raise lngValue5 to
            ' m2b(2) * 2 only when it is below m2b(10). Types 55 and 56 get equal sides, and 57 is
            ' three times as wide. Types 14 to 16 use m2b(4), and every other type uses m2b(5).
            If Zukei1.intType = 27 _
            Or Zukei1.intType = 42 _
            Or Zukei1.intType = 29 _
            Or Zukei1.intType = 30 _
            Or Zukei1.intType = 31 _
            Or Zukei1.intType = 32 _
            Or Zukei1.intType = 54 _
            Or Zukei1.intType = 34 _
            Or Zukei1.intType = 35 _
            Or Zukei1.intType = 36 _
            Or Zukei1.intType = 37 _
            Or Zukei1.intType = 38 _
            Or Zukei1.intType = 39 _
            Or Zukei1.intType = 40 _
            Or Zukei1.intType = 41 _
            Or Zukei1.intType = 33 _
            Or Zukei1.intType = 59 _
            Or Zukei1.intType = 61 _
            Or Zukei1.intType = 63 Then
                '屋外ファン
                If Zukei1.lngValue5 < m2b(intPos * 5) Then
                    Zukei1.lngValue5 = m2b(2) * intPos
                End If
            ElseIf Zukei1.intType = 55 _
                Or Zukei1.intType = 56 Then
                Zukei1.lngValue5 = m2b(2) * intPos
                Zukei1.lngValue7 = m2b(2) * intPos
                Zukei1.lngValue3 = m2b(2) * intPos
            ElseIf Zukei1.intType = 57 Then
                Zukei1.lngValue5 = m2b(2) * intPos * 3
                Zukei1.lngValue7 = m2b(2) * intPos
            ElseIf Zukei1.intType = 14 _
                Or Zukei1.intType = 15 _
                Or Zukei1.intType = 16 Then
                Zukei1.lngValue5 = m2b(2 * intPos)
            Else
                Zukei1.lngValue5 = m2b(2.5 * intPos) '- Grille幅
            End If

            ' This is the second pass, over lngValue6. Types 19 and 20 become m2b(5) square and
            ' move up and left by m2b(2) * 2. Type 47 moves by m2b(2) only. Types 21 to 23 use
            ' width m2b(5) with lngValue6 of 0. All unlisted types get 90.
            If Zukei1.intType = 14 _
            Or Zukei1.intType = 15 _
            Or Zukei1.intType = 16 _
            Or Zukei1.intType = 27 _
            Or Zukei1.intType = 42 _
            Or Zukei1.intType = 29 _
            Or Zukei1.intType = 30 _
            Or Zukei1.intType = 31 _
            Or Zukei1.intType = 32 _
            Or Zukei1.intType = 54 _
            Or Zukei1.intType = 34 _
            Or Zukei1.intType = 35 _
            Or Zukei1.intType = 36 _
            Or Zukei1.intType = 37 _
            Or Zukei1.intType = 38 _
            Or Zukei1.intType = 39 _
            Or Zukei1.intType = 40 _
            Or Zukei1.intType = 41 _
            Or Zukei1.intType = 33 _
            Or Zukei1.intType = 59 _
            Or Zukei1.intType = 61 _
            Or Zukei1.intType = 63 Then
                Zukei1.lngValue6 = 0
            ElseIf Zukei1.intType = 19 Then '吹出し
                Zukei1.lngValue5 = m2b(2.5 * intPos) '- Grille幅
                Zukei1.lngValue6 = m2b(2.5 * intPos) '- Grille幅
                Zukei1.lngValue1 = Zukei1.lngValue1 - m2b(2) * intPos
                Zukei1.lngValue2 = Zukei1.lngValue2 - m2b(2) * intPos
            ElseIf Zukei1.intType = 20 Then '吹出し
                Zukei1.lngValue5 = m2b(2.5 * intPos) '- Grille幅
                Zukei1.lngValue6 = m2b(2.5 * intPos) '- Grille幅
                Zukei1.lngValue1 = Zukei1.lngValue1 - m2b(2) * intPos
                Zukei1.lngValue2 = Zukei1.lngValue2 - m2b(2) * intPos
            ElseIf Zukei1.intType = 47 Then '吹出し
                Zukei1.lngValue5 = m2b(2.5 * intPos) '- Grille幅
                Zukei1.lngValue6 = m2b(2.5 * intPos) '- Grille幅
                Zukei1.lngValue1 = Zukei1.lngValue1 - m2b(2)
                Zukei1.lngValue2 = Zukei1.lngValue2 - m2b(2)
            ElseIf Zukei1.intType = 21 Then '吸い込み
                Zukei1.lngValue5 = m2b(2.5 * intPos)
                Zukei1.lngValue6 = 0
            ElseIf Zukei1.intType = 22 Then '吸い込み
                Zukei1.lngValue5 = m2b(2.5 * intPos)
                Zukei1.lngValue6 = 0
            ElseIf Zukei1.intType = 23 Then '吸い込み
                Zukei1.lngValue5 = m2b(2.5 * intPos)
                Zukei1.lngValue6 = 0
            Else
                Zukei1.lngValue6 = 90
            End If

            ' These overrides run after the second pass and take precedence over it. Types 29 and
            ' 30 go back to 90. Types 32, 33, 54 and 48 become 270, and 32, 33 and 54 also get a
            ' colour name. Types 55 to 57 become 0.
            If Zukei1.intType = 29 Or Zukei1.intType = 30 Then
                Zukei1.lngValue6 = 90
            End If

            If Zukei1.intType = 32 Then
                Zukei1.lngValue6 = 270
                Zukei1.strColorCodeName = MstrColorName_B
            End If
            If Zukei1.intType = 33 Then
                Zukei1.lngValue6 = 270
                Zukei1.strColorCodeName = MstrColorName_C
            End If

            If Zukei1.intType = 54 Then
                Zukei1.lngValue6 = 270
                Zukei1.strColorCodeName = MstrColorName_B
            End If

            If Zukei1.intType = 48 Then
                Zukei1.lngValue6 = 270
            End If
            If Zukei1.intType = 55 Or Zukei1.intType = 56 Then
                Zukei1.lngValue6 = 0
            End If
            If Zukei1.intType = 57 Then
                Zukei1.lngValue6 = 0
            End If


            If Zukei1.intType = 27 Then
                Dim intSizeDB, intSizeWB, intSizeDE, intSizeWE, intBathWSizeB, intBathDSizeB, intBathWSizeE, intBathDSizeE As Short
                Dim strPAC_Wind As String
                Dim intPAC_Wind As Short
                intSizeDB = 0
                intSizeWB = 0
                intSizeDE = 0
                intSizeWE = 0
                intBathWSizeB = 0
                intBathDSizeB = 0
                intBathWSizeE = 0

                '１cm = 3 / 4 inch()
                '---------------------------------------------------------------------
                'この線がWIFのサイズになる
                '---------------------------------------------------------------------
                strWK = Trim(flexKikiList.Item(flexKikiList.Row, 25))
                ' Column 25 is reduced with GetMainPN and looked up in tbl_Hontai. Null SizeD or
                ' SizeW fields keep their previous value.
                strWK = GetMainPN(strWK)
                gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strWK, "'", "''") & "' Order by MainPN"
                gdbRDMst = gcmdMst.ExecuteReader()
                Do While gdbRDMst.Read
                    If Zukei1.intType = 6 _
                    Or Zukei1.intType = 9 _
                    Or Zukei1.intType = 5 Then
                        'キャンパスの時は、このサイズは適用されない
                    Else
                        If IsDBNull(gdbRDMst.Item("SizeD")) = False Then
                            intSizeDB = CShort(gdbRDMst.Item("SizeD"))
                        End If
                        If IsDBNull(gdbRDMst.Item("SizeW")) = False Then
                            intSizeWB = CShort(gdbRDMst.Item("SizeW"))
                        End If

                        ' A zero depth falls back to m2b(5), or m2b(10) when the KikiFlg_N is a
                        ' roof unit. Otherwise the longer side becomes m2b(10) and the other side
                        ' is scaled. For example, SizeD 400 and SizeW 200 give lngValue7 = m2b(10)
                        ' and lngValue5 = m2b(10) × 0.5.
                        If intSizeDB = 0 Then
                            Zukei1.lngValue5 = m2b(2.5 * intPos)
                            If IsRoofUnit(CLngSafty(gdbRDMst.Item("KikiFlg_N"))) = 1 Then  '屋上ユニットの場合
                                Zukei1.lngValue5 = m2b(5 * intPos)
                            End If

                        Else
                            If intSizeDB > intSizeWB Then
                                Zukei1.lngValue7 = m2b(5 * intPos)
                                Zukei1.lngValue5 = Zukei1.lngValue7 * (intSizeWB / intSizeDB)
                            Else
                                Zukei1.lngValue5 = m2b(5 * intPos)
                                Zukei1.lngValue7 = Zukei1.lngValue5 * (intSizeDB / intSizeWB)
                            End If

                            If IsDBNull(gdbRDMst.Item("Bath_SizeW")) = False Then
                                intBathWSizeB = CShort(gdbRDMst.Item("Bath_SizeW"))
                            End If
                            If IsDBNull(gdbRDMst.Item("Bath_SizeD")) = False Then
                                intBathDSizeB = CShort(gdbRDMst.Item("Bath_SizeD"))
                            End If

                            ' With a bath unit, the m2b(10) span is split between the main body
                            ' and the bath in proportion to their depths. For example, depths 300
                            ' and 100 give lngValue5 = m2b(10) × 0.75 and lngValue3 = m2b(10) ×
                            ' 0.25. The symbol is also moved up by 10.
                            If intBathDSizeB <> 0 Then
                                '浴室乾燥機付き
                                Dim intTotalB As Integer
                                intTotalB = CShort(intSizeDB + intBathDSizeB)
                                Zukei1.lngValue5 = m2b(5 * intPos) * (intSizeDB / intTotalB)
                                Zukei1.lngValue7 = Zukei1.lngValue5 * (intSizeDB / intSizeWB)
                                Zukei1.lngValue3 = m2b(5 * intPos) * (intBathDSizeB / intTotalB)
                                Zukei1.lngValue4 = Zukei1.lngValue3 * (intBathDSizeB / intBathWSizeB)
                                Zukei1.lngValue1 = Zukei1.lngValue1 - 10
                            Else
                            End If

                            ' Here the total is 1.5 times the depth, so the body takes two thirds
                            ' of m2b(10). For example, depth 300 gives a total of 450 and a ratio
                            ' of 300/450. The symbol also moves right by 10.
                            If IsKityou_Ten_New(GetKikiFlg_N(strWK)) = 1 Then  '屋上ユニットの場合
                                Dim intTotalK As Integer
                                intTotalK = intSizeDB + intSizeDB / 2
                                Zukei1.lngValue5 = m2b(5 * intPos) * (intSizeDB / intTotalK)
                                Zukei1.lngValue7 = Zukei1.lngValue5 * (intSizeDB / intSizeWB)
                                Zukei1.lngValue2 = Zukei1.lngValue2 + 10
                            Else
                            End If
                            If IsAirRAC(GetKikiFlg_N(strWK)) = 1 Then
                                Zukei1.lngValue3 = Zukei1.lngValue5 * (50 / intSizeWB)
                                Zukei1.lngValue4 = Zukei1.lngValue5 * (200 / intSizeWB)

                                Zukei1.lngValue3 = 1
                                Zukei1.lngValue4 = 8
                            Else
                            End If

                        End If
                    End If

                Loop
                gdbRDMst.Close()
                ' PAC units are sized from the first matching row of tbl_Hontai_PAC. They use the
                ' same proportional rule, but a zero depth sets both sides to m2b(5). Both sides
                ' are then scaled by 0.8; for example, W 800 and D 400 give m2b(10) × 0.8 and
                ' m2b(10) × 0.4.
                If IsPAC(GetKikiFlg_N(strWK)) = 1 Then
                    intPAC_Wind = 0
                    gcmdMst.CommandText = "select * from tbl_Hontai_PAC WHERE Hinban='" & Replace(strWK, "'", "''") & "' Order by Hinban"
                    gdbRDMst = gcmdMst.ExecuteReader()
                    Do While gdbRDMst.Read
                        strWK = gdbRDMst.Item("SizeW").ToString
                        intSizeWB = CIntSafty(strWK)
                        strWK = gdbRDMst.Item("SizeD").ToString
                        intSizeDB = CIntSafty(strWK)

                        If intSizeDB = 0 Then
                            Zukei1.lngValue5 = m2b(2.5 * intPos)
                            Zukei1.lngValue7 = m2b(2.5 * intPos)

                        Else
                            If intSizeDB > intSizeWB Then
                                Zukei1.lngValue7 = m2b(5 * intPos)
                                Zukei1.lngValue5 = Zukei1.lngValue7 * (intSizeWB / intSizeDB)
                            Else
                                Zukei1.lngValue5 = m2b(5 * intPos)
                                Zukei1.lngValue7 = Zukei1.lngValue5 * (intSizeDB / intSizeWB)
                            End If

                        End If
                        '20141216　---風量allとファンの大きさ合わせる
                        Zukei1.lngValue5 = Zukei1.lngValue5 * 0.8
                        Zukei1.lngValue7 = Zukei1.lngValue7 * 0.8
                        strWK = gdbRDMst.Item("PAC_WIND").ToString
                        intPAC_Wind = CIntSafty(strWK)
                        Zukei1.lngValue3 = Zukei1.lngValue5 * (50 / intSizeWB)
                        Zukei1.lngValue4 = Zukei1.lngValue5 * (200 / intSizeWB)

                        Zukei1.lngValue3 = 1
                        Zukei1.lngValue4 = 8

                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If

            End If

            If Zukei1.intType = 59 Then
                Dim intSizeDB, intSizeWB As Short
                intSizeDB = 0
                intSizeWB = 0
                strWK = Trim(flexKikiList.Item(flexKikiList.Row, 25))
                strWK = GetMainPN(strWK)
                ' Type 59 takes its size from the first matching tbl_SilenceBOX row, using the
                ' same proportional rule. A zero depth sets only lngValue5, to m2b(5).
                gcmdMst.CommandText = "select * from tbl_SilenceBOX WHERE MainPN_SBOX='" & Replace(strWK, "'", "''") & "' Order by MainPN_SBOX"
                gdbRDMst = gcmdMst.ExecuteReader()
                Do While gdbRDMst.Read
                    strWK = gdbRDMst.Item("SizeW").ToString
                    intSizeWB = CIntSafty(strWK)
                    strWK = gdbRDMst.Item("SizeD").ToString
                    intSizeDB = CIntSafty(strWK)

                    If intSizeDB = 0 Then
                        Zukei1.lngValue5 = m2b(2.5 * intPos)

                    Else
                        If intSizeDB > intSizeWB Then
                            Zukei1.lngValue7 = m2b(5 * intPos)
                            Zukei1.lngValue5 = Zukei1.lngValue7 * (intSizeWB / intSizeDB)
                        Else
                            Zukei1.lngValue5 = m2b(5 * intPos)
                            Zukei1.lngValue7 = Zukei1.lngValue5 * (intSizeDB / intSizeWB)
                        End If

                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()
            End If

            ' Type 42 is made square by copying the width into lngValue7. Type 22 is moved 5
            ' right, and its lngValue6 of 0 from the second pass becomes 90.
            If Zukei1.intType = 42 Then
                Zukei1.lngValue7 = Zukei1.lngValue5
            End If
            If Zukei1.intType = 22 Then
                Zukei1.lngValue2 = Zukei1.lngValue2 + 5
                Zukei1.lngValue6 = 90
            End If

            ' Codes 1, 2, 11 and 21 are copied into lngKikiType. For codes 1 and 2 only, column 28
            ' equal to 3 also sets strHinban to "Zyunkan".
            If flexKikiList.Item(flexKikiList.Row, 18) = 1 Or flexKikiList.Item(flexKikiList.Row, 18) = 2 Then
                Zukei1.lngKikiType = flexKikiList.Item(flexKikiList.Row, 18)
                If flexKikiList.Item(flexKikiList.Row, 28) = 3 Then
                    Zukei1.strHinban = "Zyunkan"
                End If
            End If
            If flexKikiList.Item(flexKikiList.Row, 18) = 11 Or flexKikiList.Item(flexKikiList.Row, 18) = 21 Then
                Zukei1.lngKikiType = flexKikiList.Item(flexKikiList.Row, 18)
            End If


            ' These column 18 markers run after all sizing. For any type that stored a size in
            ' lngValue7, that size is replaced by 3, 4 or 1. Codes 34, 44, 3401 and 4401 also set
            ' lngKigouPos to 1.
            If flexKikiList.Item(flexKikiList.Row, 18) = 33 Or flexKikiList.Item(flexKikiList.Row, 18) = 43 _
                Or (flexKikiList.Item(flexKikiList.Row, 18) >= 330 And flexKikiList.Item(flexKikiList.Row, 18) <= 339) _
                Or (flexKikiList.Item(flexKikiList.Row, 18) >= 430 And flexKikiList.Item(flexKikiList.Row, 18) <= 439) Then  'Hood_Destination
                Zukei1.lngValue7 = 3 '屋外排気・給気
            End If
            If flexKikiList.Item(flexKikiList.Row, 18) = 34 Or flexKikiList.Item(flexKikiList.Row, 18) = 44 Then  'Hood_Destination
                Zukei1.lngValue7 = 4 '屋外排気立下り・給気
                Zukei1.lngKigouPos = 1
            End If
            If flexKikiList.Item(flexKikiList.Row, 18) = 3401 Or flexKikiList.Item(flexKikiList.Row, 18) = 4401 Then  'Hood_Destination
                Zukei1.lngValue7 = 4 '屋外排気
                Zukei1.lngKigouPos = 1
            End If
            If flexKikiList.Item(flexKikiList.Row, 18) = 31 Or flexKikiList.Item(flexKikiList.Row, 18) = 41 Then  'Grille_Destination
                Zukei1.lngValue7 = 1 '微屋外設置
            End If

            ' Column 22 is matched against field index 6 of each tblZukeiD Strings value for the
            ' current L_W.ZumenID. The first row with more than six fields and an equal value
            ' supplies strStrings and, through its ZukeiType name, a new intType. If no row
            ' matches, the type and strings set above are kept.
            intLblPos = flexKikiList.Item(flexKikiList.Row, 22)
            Dim intDetail As Short
            Dim arstrColorName() As String
            Dim strListName, strStr As String
            intDetail = 0
            ReDim arstrColorName(-1)
            strListName = ""
            strStr = ""
            gcmd.CommandText = "select * from tblZukeiD WHERE ZumenID=" & L_W.ZumenID & " ORDER BY ZumenID"
            gdbRD = gcmd.ExecuteReader()
            Do While gdbRD.Read
                strListName = gdbRD.Item("Strings").ToString
                intDetail = SplitStringByDelimiter(strListName, arstrColorName, ",") '配列Ｘは色名称
                If intDetail > 6 Then
                    If arstrColorName(6) = intLblPos Then
                        Zukei1.strStrings = strListName
                        Select Case gdbRD.Item("ZukeiType").ToString
                            Case "zktSymbolFan"
                                Zukei1.intType = 5
                            Case "zktSymbolFan2"
                                Zukei1.intType = 6
                                Zukei1.lngValue6 = 90
                            Case "zktSymbolFan3"
                                Zukei1.intType = 7
                            Case "zktSymbolFan4"
                                Zukei1.intType = 8
                            Case "zktSymbolFan5"
                                Zukei1.intType = 9
                            Case "zktSymbolFan6"
                                Zukei1.intType = 10
                            Case "zktSymbolFan7"
                                Zukei1.intType = 11
                            Case "zktSymbolFan8"
                                Zukei1.intType = 12
                            Case "zktSymbolFan9"
                                Zukei1.intType = 13
                            Case "zktSymbolVent0"
                                Zukei1.intType = 14
                            Case "zktSymbolVent1"
                                Zukei1.intType = 15
                            Case "zktSymbolVent2"
                                Zukei1.intType = 16
                            Case "zktLabel"
                                Zukei1.intType = 17
                            Case "zktBox"
                                Zukei1.intType = 0
                            Case "zktFillBox"
                                Zukei1.intType = 19
                            Case "zktBoxNonArea"
                                Zukei1.intType = 24
                            Case "zktFillBoxRange"
                                Zukei1.intType = 20
                            Case "zktFillBoxGril"
                                Zukei1.intType = 47
                            Case "zktFillBoxNetu"
                                Zukei1.intType = 21
                            Case "zktFillBoxQhi"
                                Zukei1.intType = 22
                            Case "zktFillBox30"
                                Zukei1.intType = 23
                            Case "zktSymbolNano"
                                Zukei1.intType = 51
                            Case "zktLine"
                                Zukei1.intType = 25
                            Case "zktPicture"
                                Zukei1.intType = 18
                                ' A picture symbol loads its image from frmMain.leadSub.
                                Zukei1.leadLoad = frmMain.leadSub
                            Case "zktText"
                                Zukei1.intType = 26
                            Case "zktSymbolMainUnit"
                                Zukei1.intType = 27
                            Case "zktSymbolMainUnit2"
                                Zukei1.intType = 28
                            Case "zktSymbolJUnit"
                                Zukei1.intType = 42
                            Case "zktSymbolHoodSp"
                                Zukei1.intType = 29
                            Case "zktSymbolHoodEx"
                                Zukei1.intType = 30
                            Case "zktSymbolVentBox"
                                Zukei1.intType = 31
                            Case "zktSymbolYKan"
                                Zukei1.intType = 32
                            Case "zktSymbolTYKan"
                                Zukei1.intType = 54
                            Case "zktSymbolKKan"
                                Zukei1.intType = 48
                            Case "zktSymbolFloorConnO"
                                Zukei1.intType = 34
                            Case "zktSymbolFloorConnI"
                                Zukei1.intType = 35
                            Case "zktSymbolAirOut"
                                Zukei1.intType = 36
                            Case "zktSymbolAirIn"
                                Zukei1.intType = 37
                            Case "zktSymbolAirOut2"
                                Zukei1.intType = 38
                            Case "zktSymbolAirIn2"
                                Zukei1.intType = 39
                            Case "zktSymbolAirOut3"
                                Zukei1.intType = 40
                            Case "zktSymbolAirIn3"
                                Zukei1.intType = 41
                            Case "zktSymbolChanber"
                                Zukei1.intType = 33
                                Dim intArea As Short
                                Dim intErea As Short
                                Dim intB As Short
                                ' For a chamber, field 10 of the matched strings selects the
                                ' shape. With ten fields or fewer, the value 5 is used, which
                                ' matches no case.
                                intDetail = SplitStringByDelimiter(Zukei1.strStrings, arstrColorName, ",") '配列Ｘは色名称
                                intB = 0
                                If intDetail > 10 Then
                                    intB = arstrColorName(10)

                                Else
                                    intB = 5
                                End If
                                intErea = 0
                                intArea = 0
                                Select Case intB
                                    Case 41
                                        '長方形W530,H700
                                        intArea = 530
                                        intErea = 700
                                        ' Shape 41 stretches the height by 700/530; for example, a
                                        ' width of 100 gives about 132. Shapes 42 to 47 keep the
                                        ' height equal to the width. Shapes 71 to 76 and all other
                                        ' values leave lngValue7 unchanged.
                                        Zukei1.lngValue7 = Zukei1.lngValue5 * (intErea / intArea)
                                    Case 42 To 47
                                        '正方形W750,H750
                                        intArea = 750
                                        intErea = 750
                                        Zukei1.lngValue7 = Zukei1.lngValue5 * (intErea / intArea)
                                    Case 71 To 76
                                        'W600,H600
                                        intArea = 600
                                    Case Else
                                End Select
                            Case "zktBezier"
                                Zukei1.intType = 43
                            Case "zktRangeArea"
                                Zukei1.intType = 44
                            Case "zktRatio"
                                Zukei1.intType = 45
                            Case "zktBezier3"
                                Zukei1.intType = 46
                            Case "zktSymbolDuctConn"
                                Zukei1.intType = 49
                            Case "zktSymbolDamper"
                                Zukei1.intType = 50
                            Case "zktSymbolSBox" 'CHG 2008/02/22 消音Box用BD008 追加
                                Zukei1.intType = 59
                            Case "zktSymbolRoofUnit" 'CHG 2008/02/22 BD008 追加
                                Zukei1.intType = 61
                            Case "zktSymbolPACUnit" 'CHG 2008/02/22 BD008 追加
                                Zukei1.intType = 63
                            ' An unknown ZukeiType name keeps whatever intType was set before the
                            ' lookup.
                            Case Else
                        End Select

                        If Zukei1.intType = 40 _
                        Or Zukei1.intType = 41 Then
                            ' Types 40 and 41 take their symbol position from the KigouPos column
                            ' of the matched row. This happens whether the type came from column
                            ' 19 or from the remapping.
                            Zukei1.lngKigouPos = CIntSafty(gdbRD.Item("KigouPos").ToString)
                        End If

                        ' Stopping at the first match means a later row with the same position
                        ' never replaces it. The reader is closed right after the loop.
                        Exit Do
                    End If
                End If
            Loop
            gdbRD.Close()
            ' For types 38 and 39 whose lngValue7 is not 1, an eleventh-index field of "ZEN" moves
            ' the symbol. lngValue2 is set to the base X plus c2bY(16), replacing any earlier X
            ' shift instead of adding to it.
            If Zukei1.intType = 38 _
            Or Zukei1.intType = 39 Then
                ReDim arstrColorName(-1)
                If Zukei1.lngValue7 = 1 Then
                Else

                    intDetail = SplitStringByDelimiter(Zukei1.strStrings, arstrColorName, ",") '配列Ｘは色名称
                    If intDetail > 11 Then
                        If arstrColorName(11) = "ZEN" Then
                            Zukei1.lngValue2 = lngSetPosX + c2bY(16)
                        End If
                    End If
                End If
            End If

            Zukei1.Draw(wPict)
        End If
        ' The device context is released on every path, including the "SW" path where nothing was
        ' drawn.
        leadPicturePaste.ReleaseClientDC()
    End Sub

End Class
