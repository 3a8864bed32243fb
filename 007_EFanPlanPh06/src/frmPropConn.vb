''' <summary>
''' Shows and edits the attributes of the riser/drop duct symbol that is currently selected in
''' mcolZukeis. Load sets the Tag to "Initialize". The first Activated event then builds the
''' controls, reads the selected symbol's comma-separated record and looks up matching rows in
''' frmMain's flexPoint, flexBuzai and flexConn grids. The original values are kept in fields so
''' that OK can tell what changed. OK writes changes back to the grids, to the selected symbol and
''' to its related "P"/"p" symbol, then closes. FormClosing stores the window position in L_W only
''' after initialization has finished.
''' </summary>
Public Class frmPropConn

    '------------------------------------------------------------------------------
    '
    '   機能：ダクト属性設定
    '   引数：なし
    '   戻値：なし
    '
    '------------------------------------------------------------------------------
    Private mAiteID(1) As Short
    ''' <summary>
    ''' Used with the partner ID array above it. Activated and OK only use slot 1 of each array,
    ''' which holds the partner part ID and sub number read from flexPoint columns 7 and 8.
    ''' </summary>
    Private mAiteSubNo(1) As Short

    ''' <summary>
    ''' The duct symbol and length read from flexConn when the form opened. OK compares the edited
    ''' text against them to decide whether flexConn must be rewritten.
    ''' </summary>
    Private mKigou As String
    Private mDuctLen As Single
    ''' <summary>
    ''' The part ID from record field 6. It is the key for flexPoint column 0, flexConn columns 0
    ''' and 1, and flexBuzai column 2.
    ''' </summary>
    Private mBuzaiID As Short
    ''' <summary>
    ''' The part ID at the other end of the matched flexConn row. OK uses it to find the related
    ''' symbol whose record has type "P" or "p" and field 6 equal to it.
    ''' </summary>
    Private mP2ID As Short

    ''' <summary>
    ''' The 1-based drawing number from record field 0. The drawing combo index is this value minus
    ''' 1.
    ''' </summary>
    Private mintZumen As Short
    Private mDuctCurve As Short

    ''' <summary>
    ''' The original record field 10. It is empty when the record has only 10 fields.
    ''' </summary>
    Private mSaki As String

    ''' <summary>
    ''' The color name stored on the symbol when the form opened. The two arrays below pair each
    ''' radio button with a color name by index, and InitiailizeControl fills them.
    ''' </summary>
    Private mstrColorCodeName As String
    Private optColorCode(5) As RadioButton
    Private strColorName(5) As String

    ''' <summary>
    ''' Set to 1 when flexConn column 5 holds the floor-penetration marker, otherwise 0.
    ''' SetKantuDisp reads it.
    ''' </summary>
    Private mintKantu As Short

    ''' <summary>
    ''' Becomes 1 only after initialization completes, so closing before then does not overwrite the
    ''' saved window position.
    ''' </summary>
    Private mintInfoWindowSw As Short = 0
    ''' <summary>
    ''' Activated fires every time the form regains focus. The Tag check limits the loading work to
    ''' the first activation after Load.
    ''' </summary>
    Private Sub frmProp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim intCnt As Short
        Dim intID As Short
        Dim intP1ID As Short
        Dim intP2ID As Short
        Dim intFinID As Short
        Dim intI As Short
        Dim intJ As Short
        Dim strKigou As String
        Dim intWK As Short
        Dim strRecords() As String
        Dim intRecCount As Short
        Dim strWk As String
        Dim objZ As Zukei = Nothing
        Dim t1 As Short
        Dim strDsize As String

        t1 = 999

        strWk = ""
        ReDim strRecords(-1)

        If Me.Tag = "Initialize" Then               'InitStart状態の場合
            ' The Tag changes at once, so an activation raised while the controls are being filled
            ' does not start the load again.
            Me.Tag = "InitStart"
            Call InitiailizeControl()

            '選択された図面オブジェクトを探す
            For Each objZ In mcolZukeis
                If objZ.blnSelect Then Exit For
            Next
            ' Record fields used here: 0 is the drawing number, 1 is the type flag (lowercase "p"
            ' means rectangular), 3 is the name, 4 is the direction, 6 is the part ID and 10 is
            ' the destination text.
            intRecCount = SplitStringByDelimiter(objZ.strStrings, strRecords, ",")
            If intRecCount > 1 Then
                '属性を表示する。
                strWk = strRecords(3)
                If strRecords(1) = "p" Then
                    strWk = "立上り／立下り(矩形)"
                    ' When field 4 is FloorConnOut the rise suffix is appended, otherwise the drop
                    ' suffix.
                    If strRecords(4) = "FloorConnOut" Then
                        strWk = strWk & "（立上がり）"
                    ElseIf InStr(strWk, "立下がり") = 0 Then
                        strWk = strWk & "（立下がり）"
                    End If
                Else
                    strWk = "立上り／立下り"
                    If strRecords(4) = "FloorConnOut" Then
                        strWk = strWk & "（立上がり）"
                    ElseIf InStr(strWk, "立下がり") = 0 Then
                        strWk = strWk & "（立下がり）"
                    End If

                End If

                Me.Text = String.Format("{0} の情報", strWk)

                'シンボル描画倍率の表示
                Dim strScale_S As String = ""
                ' A scale of 0 is shown as 1 times.
                If objZ.Scale_S = 0 Then
                    strScale_S = "1 倍"
                Else
                    strScale_S = objZ.Scale_S & " 倍"
                End If

                Me.Text = Me.Text & "　（シンボル描画倍率：" & strScale_S & "）"

                ' A 10-field record has indexes 0 to 9 only, so field 10 is read only when the
                ' record has 11 or more fields.
                If intRecCount = 10 Then
                    mSaki = ""
                Else
                    If Trim(strRecords(10)) <> "" Then
                        txtSaki.Text = strRecords(10)
                        mSaki = strRecords(10)
                    Else
                        mSaki = ""
                    End If
                End If

                'レコードより属性を表示する。
                intWK = CShort(strRecords(6))
                mBuzaiID = intWK
                Me.lblSyurui.Text = strWk

                Me.lblSetuzoku.Text = ""
                '建物図面と斜め平面図名の設定
                mintZumen = CShort(strRecords(0))

                ' The combo items must already exist from InitiailizeControl. For example, drawing
                ' 3 selects index 2, so the number must not exceed L_W.ZumenCnt.
                cboZumen.SelectedIndex = mintZumen - 1

                lblZumen.Text = cboZumen.Text
                mstrColorCodeName = objZ.strColorCodeName

                ' If the stored color matches none of the six names, no radio button is checked,
                ' and OK will later read an empty color.
                For intI = 0 To 5
                    If strColorName(intI) = mstrColorCodeName Then
                        optColorCode(intI).Checked = True
                        Exit For
                    End If
                Next

                intCnt = 1
                ' Scans every flexPoint row of this part. Each matching row overwrites the labels,
                ' so the last match decides what is shown. A partner ID in column 7 greater than 0
                ' means the part is connected; otherwise the labels show an unconnected state in
                ' red and the disconnect checkbox is hidden.
                For intID = 1 To My.Forms.frmMain.flexPoint.Rows.Count - 1
                    If My.Forms.frmMain.flexPoint.Item(intID, 0) = mBuzaiID Then
                        '基点１の継手分断・埋設部材・ダミー部材の情報から捜す
                        intP1ID = My.Forms.frmMain.flexPoint.Item(intID, 7)
                        intP2ID = My.Forms.frmMain.flexPoint.Item(intID, 8)
                        strKigou = My.Forms.frmMain.flexPoint.Item(intID, 9)

                        If intP1ID > 0 Then
                            mAiteID(intCnt) = intP1ID
                            mAiteSubNo(intCnt) = intP2ID
                            'サービス種類コードの値を呼出し、不変文字列から選択して表示する
                            For intI = 1 To My.Forms.frmMain.flexBuzai.Rows.Count - 1
                                If My.Forms.frmMain.flexBuzai.Item(intI, 2) = intP1ID Then
                                    strWk = My.Forms.frmMain.flexBuzai.Item(intI, 3)
                                    lblDsyu.Text = setDuctSyurui(strWk)
                                    Exit For
                                End If
                            Next
                            For intI = 1 To My.Forms.frmMain.flexPoint.Rows.Count - 1
                                If My.Forms.frmMain.flexPoint.Item(intI, 0) = intP1ID And _
                                    My.Forms.frmMain.flexPoint.Item(intI, 1) = intP2ID Then

                                    strDsize = My.Forms.frmMain.flexPoint.Item(intI, 5)
                                    intFinID = My.Forms.frmMain.flexPoint.Item(intI, 6)

                                    ' A width greater than 0 means a rectangular end. For example,
                                    ' width 200, height 100 and column 6 of 150 show "200 X 100"
                                    ' with "(φ150)" on the next line; otherwise only "150φ" is
                                    ' shown.
                                    If CIntSafty(My.Forms.frmMain.flexPoint.Item(intI, PointIndex.DsizeW)) > 0 Then
                                        lblSetuzoku.Text = CIntSafty(My.Forms.frmMain.flexPoint.Item(intI, PointIndex.DsizeW)) & " X " & _
                                                            CIntSafty(My.Forms.frmMain.flexPoint.Item(intI, PointIndex.DsizeH)) & _
                                                            vbCrLf & "  (φ" & intFinID & ")"
                                    Else
                                        lblSetuzoku.Text = intFinID & "φ"
                                    End If
                                    Exit For

                                End If

                            Next

                        Else
                            lblSetuzoku.ForeColor = Color.Red
                            lblSetuzoku.Text = "（未接続）"
                            lblDsyu.Text = "（未定）"
                            chkSetuzoku.Visible = False

                            mAiteID(intCnt) = 0
                            mAiteSubNo(intCnt) = 0

                        End If

                    End If

                Next

                Dim strDuctKigou As String = ""
                Dim sngDuctLen As Single = 0
                Dim intDuctCurve As Integer = 0

                ' Only the first flexConn row with this part at either end is used. The part at
                ' the opposite end becomes mP2ID, and column 5 sets the floor-penetration flag.
                For intJ = 1 To My.Forms.frmMain.flexConn.Rows.Count - 1

                    If My.Forms.frmMain.flexConn.Item(intJ, 0) = mBuzaiID _
                        Or My.Forms.frmMain.flexConn.Item(intJ, 1) = mBuzaiID Then
                        strDuctKigou = My.Forms.frmMain.flexConn.Item(intJ, 6)
                        sngDuctLen = CSngSafty(My.Forms.frmMain.flexConn.Item(intJ, ConnIndex.Dlen))
                        intDuctCurve = CIntSafty(My.Forms.frmMain.flexConn.Item(intJ, ConnIndex.Dpos))
                        If My.Forms.frmMain.flexConn.Item(intJ, 0) = mBuzaiID Then
                            Me.mP2ID = CIntSafty(My.Forms.frmMain.flexConn.Item(intJ, ConnIndex.BuzaiID_2))
                        Else
                            Me.mP2ID = CIntSafty(My.Forms.frmMain.flexConn.Item(intJ, ConnIndex.BuzaiID_1))
                        End If

                        If Trim(CStr(My.Forms.frmMain.flexConn.Item(intJ, 5))) = "床貫通" Then
                            mintKantu = 1
                        Else
                            mintKantu = 0
                        End If


                        Exit For

                    End If

                Next

                txtKigou.Text = strDuctKigou
                txtDuct.Text = CStr(sngDuctLen)
                txtCurve.Text = CStr(intDuctCurve)

                ' These originals are the baseline for OK's change checks, so they must hold the
                ' same values that were put in the text boxes.
                mKigou = strDuctKigou
                mDuctLen = sngDuctLen
                mDuctCurve = intDuctCurve

                ' Must run after mintKantu is set, because it chooses the combo index from it.
                Call SetKantuDisp()

                objZ = Nothing
            End If

            ' The empty Tag marks loading as finished. Later activations skip the whole block.
            Me.Tag = "" 'Initialize完了状態にする
            Me.OK_Button.Focus()

            Me.mintInfoWindowSw = 1

        End If

    End Sub

    '------------------------------------------------------------------------------
    '機能：床貫通処理の表示処理
    '引数：なし
    '戻値：なし
    '------------------------------------------------------------------------------
    Private Sub SetKantuDisp()
        Dim intCnt As Short
        Dim intI As Short

        intCnt = 0
        intI = 0

        ' lstSiyou and lstFLSleeve are read as parallel lists. The first index whose lstSiyou
        ' value equals L_W.PlanGroupNo gives the sleeve flag from lstFLSleeve. If no index
        ' matches, the flag stays 0 and the controls are hidden.
        For intI = 0 To My.Forms.frmMain.lstFLSleeve.Items.Count - 1
            If CIntSafty(My.Forms.frmMain.lstSiyou.Items(intI)) = L_W.PlanGroupNo Then
                intCnt = CIntSafty(My.Forms.frmMain.lstFLSleeve.Items(intI))
                Exit For
            End If
        Next

        ' Combo index 1 means floor penetration and index 0 means none. When hidden, the combo is
        ' set to index 0, and OK then writes an empty marker.
        If intCnt = 1 Then      '床貫通処理あり？
            Me.lblKantu.Visible = True
            Me.cboKantu.Visible = True
            If mintKantu = 1 Then
                Me.cboKantu.SelectedIndex = 1
            Else
                Me.cboKantu.SelectedIndex = 0
            End If
        Else
            Me.lblKantu.Visible = False
            Me.cboKantu.Visible = False
            Me.cboKantu.SelectedIndex = 0
        End If

    End Sub

    Private Sub frmPropConn_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saves the position only once initialization is done, so the next Load can restore it.
        If Me.mintInfoWindowSw = 1 Then
            L_W.InfoLeft = Me.Location.X
            L_W.InfoTop = Me.Location.Y
        End If
    End Sub

    Private Sub frmPropDuct_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A saved position is reused if either coordinate is positive. Otherwise the form sits
        ' just left of Panel_0 with its bottom edge on the panel's bottom. For example, a panel at
        ' screen (500, 100), 600 high, with a 300x200 form gives (200, 500).
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            basConPointSet.SetSubWindowPos(Me, 0)
        Else
            Me.Location = New System.Drawing.Point(frmMain.Panel_0.PointToScreen(Point.Empty).X - Me.Width,
                                                    frmMain.Panel_0.PointToScreen(Point.Empty).Y + frmMain.Panel_0.Height - Me.Height)
        End If
        ' This Tag value is what lets the first Activated load the data.
        Me.Tag = "Initialize"
    End Sub

    Private Sub OKButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim intFcnt As Short
        Dim intCcnt As Short
        Dim intIntID1 As Short
        Dim intIntID2 As Short
        Dim objZ As Zukei = Nothing
        Dim strRecords() As String
        ReDim strRecords(-1)
        Dim intRecCount As Short
        Dim intI As Short
        Dim strZWk As String

        Dim intKaiPos As Short
        Dim intDuctCurve As Short
        Dim sngDuctLen As Single
        Dim strColorCode As String

        intKaiPos = 0
        intCcnt = 0
        strZWk = ""
        sngDuctLen = 0
        intDuctCurve = 0


        'ただし、記号の変更はＯＫ
        strZWk = Trim(Me.txtKigou.Text)

        ' intKaiPos becomes 1 if the symbol, length or curve differs from the values captured at
        ' activation.
        If Trim(txtKigou.Text) <> mKigou Then
            intKaiPos = 1
        End If

        sngDuctLen = CSngSafty(Me.txtDuct.Text)
        ' A length that converts to 0 is stored as 3.0. The change check below uses the unadjusted
        ' input, so a blank box flags a change whenever the original was not 0.
        If sngDuctLen = 0.0 Then sngDuctLen = 3.0

        If CSngSafty(Me.txtDuct.Text) <> mDuctLen Then
            intKaiPos = 1
        End If
        intDuctCurve = CSngSafty(Me.txtCurve.Text)
        If CIntSafty(Me.txtCurve.Text) <> mDuctCurve Then
            intKaiPos = 1

        End If

        ' On any change, frmMain.mintDuctCalc is reset to 0 and the first flexConn row touching
        ' this part gets the new symbol (column 6), length (column 3) and curve (column 4).
        If intKaiPos = 1 Then
            My.Forms.frmMain.mintDuctCalc = 0
            For intCcnt = 1 To My.Forms.frmMain.flexConn.Rows.Count - 1
                If My.Forms.frmMain.flexConn.Item(intCcnt, 0) = mBuzaiID Or _
                    My.Forms.frmMain.flexConn.Item(intCcnt, 1) = mBuzaiID Then
                    My.Forms.frmMain.flexConn.Item(intCcnt, 6) = Trim(Me.txtKigou.Text)
                    My.Forms.frmMain.flexConn.Item(intCcnt, 3) = sngDuctLen
                    My.Forms.frmMain.flexConn.Item(intCcnt, 4) = intDuctCurve
                    Exit For
                End If
            Next
        End If

        ' The new symbol goes to the selected symbol's strHinban and to the first related symbol.
        ' A related symbol has type "P" or "p" in field 1 and mP2ID in field 6.
        If Trim(txtKigou.Text) <> mKigou Then
            'ダクト記号を変更
            For Each objZ In mcolZukeis
                If objZ.blnSelect Then       'ダクト属性
                    intRecCount = SplitStringByDelimiter(objZ.strStrings, strRecords, ",")
                    Exit For
                End If
            Next
            objZ.strHinban = strZWk
            objZ = Nothing

            '新記号設定
            For Each objZ In mcolZukeis
                ' Every symbol's record is split. Fields 1 and 6 must exist for the comparisons
                ' below.
                intRecCount = SplitStringByDelimiter(objZ.strStrings, strRecords, ",")
                '関連する寸法線
                If (strRecords(1) = "P" Or strRecords(1) = "p") Then
                    If CDbl(strRecords(6)) = mP2ID Then
                        objZ.strHinban = strZWk
                        Exit For
                    End If
                End If
            Next
            objZ = Nothing

        End If

        If Trim(txtSaki.Text) <> Me.mSaki Then

            For Each objZ In mcolZukeis
                If objZ.blnSelect Then       'ダクト属性
                    intRecCount = SplitStringByDelimiter(objZ.strStrings, strRecords, ",")
                    Exit For
                End If
            Next
            '床貫通スリーブを表示した後にキャンセルすると添字の範囲外となるので補正する
            If intRecCount = 10 Then
                With objZ
                    .strStrings &= ","
                End With
                intRecCount = SplitStringByDelimiter(objZ.strStrings, strRecords, ",")
            End If

            strRecords(10) = Trim(txtSaki.Text)
            objZ.strStrings = ""
            For intI = 0 To intRecCount - 1
                objZ.strStrings = objZ.strStrings & strRecords(intI)
                If intI = intRecCount - 1 Then
                    '何もしない
                Else
                    objZ.strStrings = objZ.strStrings & ","
                End If
            Next
            objZ = Nothing

        End If

        '基点の部材の連結記号の寸法線の属性を書き換える。
        intFcnt = 1     '1:P1  2:P2                         'サブＩＤ：1（Ｐ1）のとき
        ' Disconnecting clears columns 7 to 9 in two kinds of flexPoint row: the partner's own
        ' row, matched on columns 0 and 1, and any row that points at the partner, matched on
        ' columns 7 and 8.
        If Me.chkSetuzoku.Checked = True Then       '接続解除が指定された場合

            intIntID1 = mAiteID(intFcnt)
            intIntID2 = mAiteSubNo(intFcnt)
            For intI = 1 To My.Forms.frmMain.flexPoint.Rows.Count - 1
                If (My.Forms.frmMain.flexPoint.Item(intI, 0) = intIntID1 And _
                    My.Forms.frmMain.flexPoint.Item(intI, 1) = intIntID2) Then
                    My.Forms.frmMain.flexPoint.Item(intI, 7) = 0
                    My.Forms.frmMain.flexPoint.Item(intI, 8) = 0
                    My.Forms.frmMain.flexPoint.Item(intI, 9) = ""
                End If

                If (My.Forms.frmMain.flexPoint.Item(intI, 7) = intIntID1 And _
                    My.Forms.frmMain.flexPoint.Item(intI, 8) = intIntID2) Then
                    My.Forms.frmMain.flexPoint.Item(intI, 7) = 0
                    My.Forms.frmMain.flexPoint.Item(intI, 8) = 0
                    My.Forms.frmMain.flexPoint.Item(intI, 9) = ""
                End If

            Next
        End If
        '建物図面／斜め平面図を変更する
        If cboZumen.SelectedIndex <> mintZumen - 1 Then
            Dim intNewZumen As Short = CShort(cboZumen.SelectedIndex + 1)
            For Each objZ In mcolZukeis
                If objZ.blnSelect Then       '選択ダクト
                    intRecCount = SplitStringByDelimiter(objZ.strStrings, strRecords, ",")
                    Exit For
                End If
            Next

            objZ.intZumenID = intNewZumen
            strRecords(0) = CStr(intNewZumen)
            objZ.strStrings = ""
            For intI = 0 To intRecCount - 1
                objZ.strStrings = objZ.strStrings & strRecords(intI)
                If intI = intRecCount - 1 Then
                    '何もしない
                Else
                    objZ.strStrings = objZ.strStrings & ","
                End If
            Next

            Dim t1 As Short
            Dim t2 As Short
            Dim t3 As Single

            t1 = 0
            t2 = 60
            t3 = CSng(My.Forms.frmMain.FlexZumen(2, intNewZumen - 1).Value)
            t1 = t2 * 4

            objZ.lngValue5 = CInt(t1 / t3)

            objZ = Nothing


            ' The part's flexBuzai row also gets the new drawing number in column 0.
            For intI = 1 To My.Forms.frmMain.flexBuzai.Rows.Count - 1
                If My.Forms.frmMain.flexBuzai.Item(intI, 2) = mBuzaiID Then
                    My.Forms.frmMain.flexBuzai.Item(intI, 0) = intNewZumen
                    Exit For
                End If
            Next
        End If


        strColorCode = ""
        ' The checked radio button's index gives the color name. If none is checked, the color is
        ' the empty string.
        For intI = 0 To 5
            If optColorCode(intI).Checked = True Then
                strColorCode = strColorName(intI)
                Exit For
            End If
        Next
        ' A color change is applied the same way as a symbol change: to the selected symbol, then
        ' to the first related "P"/"p" symbol whose field 6 equals mP2ID.
        If Not (mstrColorCodeName = strColorCode) Then
            'シンボルの変更
            For Each objZ In mcolZukeis
                If objZ.blnSelect Then
                    Exit For
                End If
            Next
            objZ.strColorCodeName = strColorCode
            objZ = Nothing

            intFcnt = 1     '1:P1  2:P2                         'サブＩＤ：1（Ｐ1）のとき
            '部材の連結記号の寸法線の属性を書き換える。
            For Each objZ In mcolZukeis
                intRecCount = SplitStringByDelimiter(objZ.strStrings, strRecords, ",")
                '関連する寸法線
                If (strRecords(1) = "P" Or strRecords(1) = "p") Then
                    If CDbl(strRecords(6)) = mP2ID Then
                        objZ.strColorCodeName = strColorCode
                        Exit For
                    End If
                End If
            Next
            objZ = Nothing
        End If


        ' The floor-penetration marker in flexConn column 5 is rewritten on every OK, whether or
        ' not it changed. A hidden combo always clears it.
        For intCcnt = 1 To My.Forms.frmMain.flexConn.Rows.Count - 1
            If My.Forms.frmMain.flexConn.Item(intCcnt, 0) = mBuzaiID _
                Or My.Forms.frmMain.flexConn.Item(intCcnt, 1) = mBuzaiID Then

                If cboKantu.Visible = True Then
                    If cboKantu.SelectedIndex = 1 Then
                        My.Forms.frmMain.flexConn.Item(intCcnt, 5) = "床貫通"
                    Else
                        My.Forms.frmMain.flexConn.Item(intCcnt, 5) = ""
                    End If
                Else
                    My.Forms.frmMain.flexConn.Item(intCcnt, 5) = ""
                End If
                Exit For
            End If
        Next

        Me.Close()

    End Sub

    '------------------------------------------------------------------------------
    '機能：ダクト属性設定ダイアログの初期化
    '引数：なし
    '戻値：なし
    '------------------------------------------------------------------------------
    Private Sub InitiailizeControl()
        With Me
            ' KeyPreview lets the form see key events before its controls do.
            .KeyPreview = True 'キーイベント設定
        End With

        '図面リスト設定
        With cboZumen
            ' Drawing choices grow with L_W.ZumenCnt, up to four. The item index plus 1 is the
            ' drawing number that Activated and OK rely on.
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Items.Add("図面１")
            If L_W.ZumenCnt >= 2 Then
                .Items.Add("図面２")
                If L_W.ZumenCnt >= 3 Then
                    .Items.Add("図面３")
                    If L_W.ZumenCnt >= 4 Then
                        .Items.Add("図面４")
                    End If
                End If
            End If
        End With

        With lblKantu       '床貫通
            .Visible = False
        End With

        With cboKantu       '床貫通 1=なし 2=あり
            .DropDownStyle = ComboBoxStyle.DropDownList
            .Visible = False
        End With

        ' Each radio button and color name share an index. Activated and OK both depend on this
        ' pairing, so both arrays must change together.
        optColorCode(0) = optColorCode_0
        optColorCode(1) = optColorCode_1
        optColorCode(2) = optColorCode_2
        optColorCode(3) = optColorCode_3
        optColorCode(4) = optColorCode_4
        optColorCode(5) = optColorCode_5

        strColorName(0) = "Purple"
        strColorName(1) = "Plum"
        strColorName(2) = "DarkOrange"
        strColorName(3) = "Pink"
        strColorName(4) = "Gold"
        strColorName(5) = "YellowGreen"

    End Sub


    '------------------------------------------------------------------------------
    '   機能：部材のサービス種類コードからサービス種類の選択項目を設定する
    '   引数：strSyu    部材のサービス種類コード
    '   戻値：設定した選択項目
    '------------------------------------------------------------------------------
    Private Function setDuctSyurui(ByVal strSyu As String) As String
        ' Turns a service-type code into a display name. Some codes have fixed names, many are
        ' resolved by SetCodeFiguretoName under the "DuctSyu_S" category, and any unlisted code
        ' gives "(未定)". Select Case uses the first matching case, so a code listed twice takes its
        ' earlier branch.
        Dim wkHeike As String
        Dim strWk As String

        wkHeike = ""
        setDuctSyurui = ""

        Select Case strSyu
            Case "D0", "D1", "D2"
                wkHeike = "断熱"
            Case "N0", "N1", "N2"
                wkHeike = "不燃"
            Case "H0", "H1", "H2"
                wkHeike = "高断熱"
            Case "F0", "F1"
                wkHeike = "フレキ"
            Case "S0", "S1"
                wkHeike = "消音"
            Case "X0"
                wkHeike = "硬質ダクト"
            Case "Y0"
                wkHeike = "亜鉛ﾒｯｷ鋼管"
            Case "Z0"
                wkHeike = "塩化ﾋﾞﾆｰﾙ管"
            Case "X1"
                wkHeike = "ｽﾊﾟｲﾗﾙﾀﾞｸﾄ"
            Case "Y1"
                wkHeike = "ﾌﾚｷｼﾌﾞﾙﾀﾞｸﾄ"
            Case "D3"
                wkHeike = "換気保湿(AD)"       'A/Dﾀﾞｸﾄ
            Case "D4"
                wkHeike = "気調QQ(AD)"        'A/Dﾀﾞｸﾄ
            Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)

            Case "N3"
                wkHeike = "消音断熱(AD)"       'A/Dﾀﾞｸﾄ
            Case "N4"
                wkHeike = "高断熱耐湿(AD)"    'A/Dﾀﾞｸﾄ
            Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)

            Case "F2"
                wkHeike = "非断熱換気(AD)"     'A/Dﾀﾞｸﾄ
            Case "F3"
                wkHeike = "アルミラミネート(AD)"   'A/Dﾀﾞｸﾄ
            Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)

            Case "Y2"
                wkHeike = "ｻｲﾚﾝﾄﾌﾚｯｸｽ-N"
            Case "Y3"
                wkHeike = "ｻｲﾚﾝﾄﾌﾚｯｸｽ-S"

            Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9", "H10", "H11", "H12", "H13", "H14", "H15"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)
            Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)

            Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)
            Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)
            Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)

            Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)
            Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)
            Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)
            Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)
            Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)
            Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)
            Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)
            Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)
            Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)
            Case "A0", "A1"
                strWk = "DuctSyu_S"            'A/Dﾀﾞｸﾄ
                wkHeike = SetCodeFiguretoName(strWk, strSyu)
            Case Else
                wkHeike = "(未定)"
        End Select

        setDuctSyurui = wkHeike

    End Function
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Closes without writing anything. FormClosing still saves the window position if loading
        ' had finished.
        Me.Close()
    End Sub

End Class
