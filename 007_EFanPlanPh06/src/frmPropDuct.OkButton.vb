' Property dialog for the selected duct shape. On OK it validates any free-entry sizes and
' rewrites the comma-separated info string of the selected shape. It then copies the new size and
' type into frmMain's flexBuzai and flexPoint grids and pushes the same string to every shape that
' shares its key in field 6. Size fields 2, 3, 4, 8, 9 and 10 and type field 7 are written by
' position, so the field layout must match wherever else strStrings is split. Checked connection
' boxes clear partner links in flexPoint, and partners of kind K, U, S or L are then resized
' through RevZukeiSize_KUS. The window position is kept in L_W between openings.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft

Partial Public NotInheritable Class frmPropDuct
    Inherits System.Windows.Forms.Form

    '現在表示中のダクトが自由設定かを判定


    Private Sub frmPropDuct_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The position is saved only when mintInfoWindowSw is 1, and Load restores it next time
        ' through the nonzero InfoLeft/InfoTop check.
        If mintInfoWindowSw = 1 Then
            L_W.InfoLeft = Me.Location.X
            L_W.InfoTop = Me.Location.Y
        End If
    End Sub

    Private Sub frmPropDuct_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A saved position counts as present when either coordinate is above zero; otherwise the
        ' form sits just left of frmMain.Panel_0 with its bottom edge aligned to the panel's
        ' bottom.
        If (L_W.InfoLeft > 0 Or L_W.InfoTop > 0) Then
            Call SetSubWindowPos(Me, 0) '各標準座標を設定
        Else
            Me.Location = New System.Drawing.Point(frmMain.Panel_0.Location.X - Me.Width, frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height - Me.Height)
        End If
        Me.Tag = "Initialize"
    End Sub

    ''' <summary>
    ''' Applies the dialog to the first selected shape in mcolZukeis and to the grids; when
    ''' free-size validation fails it returns early, nothing is written and the form stays open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim lngDuctSize As Short

        Dim intLoop As Short
        Dim intRow As Short

        Dim lngFlexyID As Short

        Dim objField() As String
        Dim lngInfoB As Short
        Dim lngValue7Backup As Integer
        Dim szInfoBOld As String
        Dim szInfoBNew As String
        Dim objZukei As Zukei
        Dim intSyuruiNo As Short
        Dim strInfoBBackup As String
        Dim shtAite As Short
        Dim shtAiteFlg As Short
        Dim shtNo As Short
        intSyuruiNo = 999

        Dim strInfoBAite As String = ""
        Dim objFieldAite(-1) As String

        'サイズチェック
        Dim lngSizeD As Short
        Dim lngSizeE As Short
        Dim lngSizeG As Short
        Dim shtCnt As Short
        Dim shtCntB As Short
        Dim strSyurui As String

        ' 999 is the "no size" value for D, E and G; it lies outside the accepted range 0 < size <
        ' 999 and is what info fields 8 to 10 hold for dimensions the duct kind does not use.
        lngSizeD = 999
        lngSizeE = 999
        lngSizeG = 999

        '選択図形の情報Ｂを更新する
        For Each objZukei In mcolZukeis
            ' Only the first selected shape is used, and objZukei stays on it for the info-string
            ' rewrite below.
            If objZukei.blnSelect = True Then
                intSyuruiNo = objZukei.intType
                Exit For
            End If
        Next

        '任意設定の場合
        If mintFreeDuct = 1 Then
            Dim intSizeOK As Short
            Dim intSizeD As Short
            Dim intSizeE As Short
            Dim intSizeG As Short
            intSizeOK = 0
            intSizeD = 0
            intSizeE = 0
            intSizeG = 0

            lngSizeD = CIntSafty(txtSize_0.Text)
            lngSizeE = CIntSafty(txtSize_1.Text)
            lngSizeG = CIntSafty(txtSize_2.Text)
            ' Round ducts (A0) need only D, and square ducts (A1) need both E and G; the unused
            ' flags are preset to 1 so they cannot take focus, and any other code passes. Example:
            ' A1 with E = 300 and G left at 999 gives intSizeG = 0, so the message shows and
            ' txtSize_2 gets focus.
            Select Case mstrDuctSyuruiCode
                Case "A0"
                    '丸ダクトの場合
                    If lngSizeD > 0 And lngSizeD < 999 Then
                        intSizeD = 1
                        intSizeOK = 1
                    End If
                    intSizeE = 1
                    intSizeG = 1
                Case "A1"
                    '角ダクトの場合
                    intSizeD = 1

                    If lngSizeE > 0 And lngSizeE < 999 Then
                        intSizeE = 1
                    End If

                    If lngSizeG > 0 And lngSizeG < 999 Then
                        intSizeG = 1
                    End If
                    If intSizeE = 1 And intSizeG = 1 Then
                        intSizeOK = 1
                    End If
                Case Else
                    intSizeOK = 1
            End Select

            'サイズ不正ならMsg表示
            If intSizeOK = 0 Then
                MsgBox("任意設定のダクトサイズを設定してください。" & vbCrLf & _
                       "（ 0 ＜ ダクトサイズ ＜ 999 ）", MsgBoxStyle.Information, "サイズチェック")
                ' Focus goes to the first failing box in D, E, G order; intSizeOK = 0 means at
                ' least one flag is 0, so one of these exits is always taken.
                If intSizeD = 0 Then
                    txtSize_0.Focus()
                    Exit Sub
                End If
                If intSizeE = 0 Then
                    txtSize_1.Focus()
                    Exit Sub
                End If
                If intSizeG = 0 Then
                    txtSize_2.Focus()
                    Exit Sub
                End If
            End If

        End If


        'ダクト口径 2009.08.20 acコントロールから設定
        '長円情報をDUCTデータから取得
        lngInfoB = SplitStringByDelimiter(objZukei.strStrings, objField, ",")
        ' lngInfoB is the field count; a string with fewer than two fields skips every size, type
        ' and connection update and goes straight to the partner refresh.
        If lngInfoB > 1 Then
            ' The size is rewritten only when the combo text differs from its Tag or the duct is
            ' free-entry.
            If cboDsize.Text <> cboDsize.Tag Or mintFreeDuct = 1 Then
                '縮小ダクトサイズ選択時の口径
                Select Case cboDsize.Text
                    Case "50φ" : lngDuctSize = 50
                        objZukei.lngValue7 = 13
                    Case "75φ" : lngDuctSize = 75
                        objZukei.lngValue7 = 23
                    Case "100φ" : lngDuctSize = 100
                        objZukei.lngValue7 = 14
                    Case "125φ" : lngDuctSize = 125
                        objZukei.lngValue7 = 15
                    Case "150φ" : lngDuctSize = 150
                        objZukei.lngValue7 = 16
                    Case "200φ" : lngDuctSize = 200
                        objZukei.lngValue7 = 17
                    Case "250φ" : lngDuctSize = 250
                        objZukei.lngValue7 = 18
                    Case "300φ" : lngDuctSize = 300
                        objZukei.lngValue7 = 19
                    Case "350φ" : lngDuctSize = 350
                        objZukei.lngValue7 = 20
                    Case "その他" : lngDuctSize = 999
                        objZukei.lngValue7 = 21
                    Case "その他（任意設定）"
                        '選択ダクト種類のコントロールから直接取得
                        Select Case mstrDuctSyuruiCode
                            Case "A0"
                                lngDuctSize = CIntSafty(txtSize_0.Text)
                            Case "A1"
                                lngDuctSize = CIntSafty(txtSize_1.Text)
                            Case Else
                                lngDuctSize = 999
                        End Select
                        objZukei.lngValue7 = 19
                        lngSizeD = CIntSafty(txtSize_0.Text)
                        lngSizeE = CIntSafty(txtSize_1.Text)
                        lngSizeG = CIntSafty(txtSize_2.Text)
                End Select

                '任意設定時サイズ
                '20090225 acコントロールから設定
                Select Case mstrDuctSyuruiCode
                    Case "A0"
                        lngSizeD = CIntSafty(txtSize_0.Text)
                        lngSizeE = 999
                        lngSizeG = 999
                    Case "A1"
                        lngSizeD = 999
                        lngSizeE = CIntSafty(txtSize_1.Text)
                        lngSizeG = CIntSafty(txtSize_2.Text)
                        lngDuctSize = Cal_De3(lngSizeE, lngSizeG)
                    Case Else
                        lngSizeD = 999
                        lngSizeE = 999
                        lngSizeG = 999

                End Select


                strInfoBBackup = objZukei.strStrings
                ' Captured after the combo mapping, so it holds the new code that is copied to
                ' related shapes below.
                lngValue7Backup = objZukei.lngValue7

                '情報Bにカンマを一個足す
                If lngInfoB < 12 Then
                    objZukei.strStrings = objZukei.strStrings & ","
                    lngInfoB = SplitStringByDelimiter(objZukei.strStrings, objField, ",")
                End If


                'ダクトサイズ丸判定用をセット
                objField(2) = lngDuctSize
                '丸サイズをセット
                objField(3) = lngDuctSize & "φ"

                objField(4) = "Duct" & lngDuctSize
                '任意設定の場合はstyleにOtherが入る
                If mintFreeDuct = 1 Then
                    objField(4) = "DuctOther"
                End If
                objField(8) = lngSizeD
                objField(9) = lngSizeE
                objField(10) = lngSizeG

                'Infoに格納
                objZukei.strStrings = ""
                ' Rejoins all lngInfoB fields with commas and no trailing comma, so a later split
                ' returns the same count.
                For intLoop = 0 To lngInfoB - 1
                    objZukei.strStrings = objZukei.strStrings & objField(intLoop)
                    If intLoop = lngInfoB - 1 Then
                    Else
                        objZukei.strStrings = objZukei.strStrings & ","
                    End If
                Next
                szInfoBNew = objZukei.strStrings

                '２）部材リストの「名称」を変更
                '図形Key取得
                lngFlexyID = CIntSafty(objField(6))

                '部材リスト
                For intRow = 1 To frmMain.flexBuzai.Rows.Count - 1
                    ' The name in column 3 is replaced with fields 1 and 2 only when it is blank
                    ' or starts with "R", so other names are kept; column 8 always gets the
                    ' diameter, and columns 32 and 33 get the sides, or zero for non-square ducts.
                    If frmMain.flexBuzai.Item(intRow, 2) = lngFlexyID Then
                        '値が設定されているかチェック
                        If frmMain.flexBuzai.Item(intRow, 3) = "" _
                        Or AnsiLeftB(CStr(frmMain.flexBuzai.Item(intRow, 3)), 1) = "R" Then
                            frmMain.flexBuzai.Item(intRow, 3) = objField(1) & objField(2)
                        End If
                        frmMain.flexBuzai.Item(intRow, 8) = lngDuctSize
                        '部材リスト最新化


                        If mstrDuctSyuruiCode = "A1" Then
                            '角ダクト
                            frmMain.flexBuzai.Item(intRow, 32) = lngSizeE
                            frmMain.flexBuzai.Item(intRow, 33) = lngSizeG
                        Else
                            '丸ダクト
                            frmMain.flexBuzai.Item(intRow, 32) = 0
                            frmMain.flexBuzai.Item(intRow, 33) = 0
                        End If

                    End If
                Next


                'flexPoint
                For intRow = 1 To frmMain.flexPoint.Rows.Count - 1
                    ' Each flexPoint row for the key gets the diameter in column 6 and the sides
                    ' in columns 11 and 12, which are zero unless the kind is A1.
                    If frmMain.flexPoint.Item(intRow, 0) = lngFlexyID Then
                        '最新化
                        frmMain.flexPoint.Item(intRow, 6) = lngDuctSize

                        '確認後、角も修正
                        If mstrDuctSyuruiCode = "A1" Then
                            '角ダクト
                            frmMain.flexPoint.Item(intRow, 11) = lngSizeE
                            frmMain.flexPoint.Item(intRow, 12) = lngSizeG
                        Else
                            '丸ダクト
                            frmMain.flexPoint.Item(intRow, 11) = 0
                            frmMain.flexPoint.Item(intRow, 12) = 0
                        End If

                    End If
                Next


                objZukei = Nothing

                '関連する図形を検索してInfoBの口径に関わる部分
                For Each objZukei In mcolZukeis
                    '長円情報をDUCTデータから取得
                    lngInfoB = SplitStringByDelimiter(objZukei.strStrings, objField, ",")
                    ' Every shape with the same key, the selected one included, receives the new
                    ' info string and lngValue7; CDbl requires field 6 to be numeric on every
                    ' shape with two or more fields.
                    If lngInfoB > 1 Then
                        'フレックスターゲットとヒットしたなら
                        If CDbl(objField(6)) = lngFlexyID Then
                            objZukei.strStrings = szInfoBNew
                            objZukei.lngValue7 = lngValue7Backup

                        End If
                    End If
                    objZukei = Nothing
                Next

            End If


            'ダクト種類 2009.08.20 コンボを使用
            If cboSyurui.Text <> cboSyurui.Tag Then
                ' A type change resets frmMain.mintDuctCalc and takes the stored type from
                ' lstDuctSyu at the combo's index, so both lists must keep the order given by
                ' setDuctSyurui.
                frmMain.mintDuctCalc = 0
                Dim strDuctSyuruMe As String
                strDuctSyuruMe = lstDuctSyu.Items.Item(cboSyurui.SelectedIndex)
                For Each objZukei In mcolZukeis
                    '選択図形かどうかで判定
                    If objZukei.blnSelect = True Then
                        ' Re-splits the selected shape, whose string may already carry the size
                        ' change made above.
                        lngInfoB = SplitStringByDelimiter(objZukei.strStrings, objField, ",")
                        Exit For
                    End If
                Next
                szInfoBOld = objZukei.strStrings

                ' The type goes into field 7, and the same name goes into flexBuzai columns 3 and
                ' 15 for the key's rows.
                objField(7) = strDuctSyuruMe
                objZukei.strStrings = ""
                For intLoop = 0 To lngInfoB - 1
                    objZukei.strStrings = objZukei.strStrings & objField(intLoop)
                    If intLoop = lngInfoB - 1 Then
                    Else
                        objZukei.strStrings = objZukei.strStrings & ","
                    End If
                Next
                szInfoBNew = objZukei.strStrings

                '2)部材リストの「名称」を変更

                '図形Key取得
                lngFlexyID = CIntSafty(objField(6))

                '部材リスト
                For intRow = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(intRow, 2) = lngFlexyID Then
                        frmMain.flexBuzai.Item(intRow, 3) = strDuctSyuruMe
                        frmMain.flexBuzai.Item(intRow, 15) = strDuctSyuruMe
                    End If
                Next

                '関連する図形の情報Bを更新
                For Each objZukei In mcolZukeis
                    ' As with the size change, every shape that shares the key takes the rewritten
                    ' string.
                    lngInfoB = SplitStringByDelimiter(objZukei.strStrings, objField, ",")
                    If lngInfoB > 1 Then
                        If CDbl(objField(6)) = lngFlexyID Then
                            objZukei.strStrings = szInfoBNew
                        End If
                    End If
                    objZukei = Nothing
                Next
            End If

            'ダクト向き
            For shtNo = 0 To 1
                ' For each checked connection box, both directions of the link to partner
                ' mAiteID/mAiteSubNo are cleared: the partner's own flexPoint row and any row
                ' whose columns 7 and 8 point to it get 0, 0 and an empty column 9.
                If chkSetuzoku(shtNo).Checked = True Then
                    'フレックスターゲットとヒットしたなら
                    shtAite = mAiteID(shtNo)
                    shtAiteFlg = mAiteSubNo(shtNo)
                    For intRow = 1 To frmMain.flexPoint.Rows.Count - 1
                        If (frmMain.flexPoint.Item(intRow, 0) = shtAite) And (frmMain.flexPoint.Item(intRow, 1) = shtAiteFlg) Then
                            frmMain.flexPoint.Item(intRow, 7) = 0
                            frmMain.flexPoint.Item(intRow, 8) = 0
                            frmMain.flexPoint.Item(intRow, 9) = ""
                        End If
                        If (frmMain.flexPoint.Item(intRow, 7) = shtAite) And (frmMain.flexPoint.Item(intRow, 8) = shtAiteFlg) Then
                            frmMain.flexPoint.Item(intRow, 7) = 0
                            frmMain.flexPoint.Item(intRow, 8) = 0
                            frmMain.flexPoint.Item(intRow, 9) = ""
                        End If
                    Next
                End If
            Next shtNo
        End If

        objZukei = Nothing
        shtAite = 0
        shtCnt = 0
        strSyurui = ""

        '---------------------------------
        '相手の開口等の情報変更
        For shtCntB = 0 To 1
            ' This runs even when the info string was too short. Each partner with an id above
            ' zero is looked up by exact text in flexBuzai column 2 from row 1, and kinds K, U, S
            ' and L in column 4 are resized; a miss returns -1 and is skipped.
            If mAiteID(shtCntB) > 0 Then
                shtAite = mAiteID(shtCntB)
                shtCnt = frmMain.flexBuzai.FindRow(CStr(shtAite), 1, 2, False, True, False)
                If shtCnt <> -1 Then
                    strSyurui = CStr(frmMain.flexBuzai.Item(shtCnt, 4))

                    Select Case strSyurui
                        Case "K", "U", "S", "L"

                            Call RevZukeiSize_KUS(shtAite)

                    End Select

                End If

            End If
        Next shtCntB


        Me.Close()

    End Sub

#Region "インターフェイス"

    ''' <summary>
    ''' Must run before OK is used, because it builds the indexed lblSetuzoku and chkSetuzoku arrays
    ''' that the handler loops over and fills both combos.
    ''' </summary>
    Private Sub InitiailizeControl()
        'キーイベントを設定
        With Me
            .KeyPreview = True
        End With

        lblSetuzoku(0) = lblSetuzoku_0
        lblSetuzoku(1) = lblSetuzoku_1

        chkSetuzoku(0) = chkSetuzoku_0
        chkSetuzoku(1) = chkSetuzoku_1

        'ダクトサイズ 2009.08.20 コンボを使用
        With cboDsize
            ' The list offers 50φ to 250φ plus free entry; DropDownList limits Text to these
            ' entries, which the OK handler matches by exact string.
            .Items.Add("50φ")
            .Items.Add("75φ")
            .Items.Add("100φ")
            .Items.Add("125φ")
            .Items.Add("150φ")
            .Items.Add("200φ")
            .Items.Add("250φ")
            .Items.Add("その他（任意設定）")
            .DropDownStyle = ComboBoxStyle.DropDownList
        End With

        '長円情報(未使用:Ｐ線のカッコ良い所示のみに使用するかも）
        lblMas.Text = ""
        lblP.Text = ""
        '理由)ここでは現在ダクトのPLAN-SYの所示がわからないので
        '　　 個別に実装。

        'ダクト種類 2009.08.20 コンボを使用
        Call setDuctSyurui(frmMain.mintSelectPlanGroupNo, cboSyurui, lstDuctSyu)

        '選択不可に
        cboSyurui.DropDownStyle = ComboBoxStyle.DropDownList

        'パネル使用不可
        panFree.Enabled = False

        '初期ラジオボタン選択
        optKei_0.Checked = True
        optKei_1.Checked = False


        'テキストボックス初期設定
        txtSize_0.Text = "999"
        txtSize_1.Text = "999"
        txtSize_2.Text = "999"

    End Sub

#End Region

End Class
