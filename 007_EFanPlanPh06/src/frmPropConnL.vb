''' <summary>
''' Shows and edits the properties of the currently selected drawing element, reading from and
''' writing to the grids on frmMain. Load places the window and sets Tag to "Initialize". The first
''' Activated after that fills the controls from the selected Zukei and from the flexPoint,
''' flexBuzai and flexConn grids, and keeps the original duct length, bend count, color name and
''' both connection partners in fields. OK compares the edited values with those fields, writes a
''' changed length or bend count back to flexConn, clears the links of each checked end in
''' flexPoint, and stores a changed color on the selected Zukei. FormClosing saves the window
''' position only after Activated has finished initializing.
''' </summary>
Public Class frmPropConnL

    ''' <summary>
    ''' Index 0 holds end 1 and index 1 holds end 2 of this element; 0 means the end is unconnected,
    ''' and OK uses these to find the flexPoint rows to unlink.
    ''' </summary>
    Private mAiteID(1) As Short '接続先の部材ID
    Private mAiteSubNo(1) As Short '接続先のサブID
    ''' <summary>
    ''' Original duct length shown in txtDuct; OK compares the edited value with it to decide
    ''' whether flexConn must be rewritten.
    ''' </summary>
    Private mDuctLen As Single 'ダクト長
    Private mBuzaiID As Short '部材ID
    ''' <summary>
    ''' Element ID on the other side of the first flexConn row that touches mBuzaiID.
    ''' </summary>
    Private mP2ID As Short 'P2側接続部材ID
    ''' <summary>
    ''' Original value shown in txtCurve, compared in OK the same way as mDuctLen.
    ''' </summary>
    Private mDuctCurve As Short '曲がり数

    ''' <summary>
    ''' Color name of the selected Zukei when the form opened; OK only writes a color back when the
    ''' chosen one differs.
    ''' </summary>
    Private mstrColorCodeName As String
    ''' <summary>
    ''' Parallel to strColorName: radio button i stands for color name i. Both arrays are filled by
    ''' InitiailizeControl.
    ''' </summary>
    Private optColorCode(5) As RadioButton
    Private strColorName(5) As String
    ''' <summary>
    ''' Set to 1 only at the end of the first Activated, so FormClosing never saves a position from
    ''' a window that was never initialized.
    ''' </summary>
    Private mintInfoWindowSw As Short = 0

    ''' <summary>
    ''' Activated fires every time the form gains focus, so the whole body is guarded by the Tag
    ''' flag. Only the first activation after Load does the setup.
    ''' </summary>
    Private Sub frmProp_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim objZ As Zukei = Nothing
        Dim intFuncRet As Short
        Dim intID As Short
        Dim intKijyunPtId As Short
        Dim intKijyunPtSubNo As Short
        Dim strTemp As String
        Dim intSize As Short
        Dim i As Short
        Dim strWork As String = ""
        Dim strDataList(-1) As String
        Dim strBairitu As String
        Dim intCount As Short
        Dim intCount1 As Short
        Dim intCount2 As Short
        Dim strDsize As String
        Dim dsize As Short
        Dim strOrifice As String
        Dim sngLen As Single
        Dim intDuctPos As Integer

        ' Tag moves from "Initialize" to "InitStart" and then to "", so later activations skip the
        ' setup and never overwrite the user's edits.
        If Me.Tag = "Initialize" Then
            Me.Tag = "InitStart"
            '初期化
            Call InitiailizeControl()

            ' Stops at the first Zukei with blnSelect set; that element is the one whose
            ' properties are shown.
            For Each objZ In mcolZukeis
                If objZ.blnSelect = True Then
                    Exit For
                End If
            Next
            ' The element's comma-separated strStrings must have more than one field; otherwise
            ' the labels and text boxes keep their designer values.
            intFuncRet = SplitStringByDelimiter(objZ.strStrings, strDataList, ",")
            If intFuncRet > 1 Then
                strWork = strDataList(3)
                strWork = "立上り／立下り(同一図面)"
                Me.Text = String.Format("{0} の情報", strWork)
                strBairitu = ""
                ' A Scale_S of 0 is shown as a scale of 1, so the title never reads "0 倍".
                If objZ.Scale_S = 0 Then
                    strBairitu = "1" & " 倍"
                Else
                    strBairitu = objZ.Scale_S & " 倍"
                End If
                Me.Text = Me.Text & "　（シンボル描画倍率：" & strBairitu & "）"

                ' Field 6 of the split string is the element ID. It is the key used for all the
                ' grid lookups below.
                intID = strDataList(6)
                mBuzaiID = intID
                lblSyurui.Text = strWork
                lblSetuzoku_0.Text = ""
                mstrColorCodeName = objZ.strColorCodeName
                ' Checks the radio button whose color name equals the element's color. If no name
                ' matches, no button is checked.
                For intSize = 0 To 5
                    If strColorName(intSize) = mstrColorCodeName Then
                        optColorCode(intSize).Checked = True
                        Exit For
                    End If
                Next
                ' i = 1 and 2 are the element's two ends. In flexPoint, column 0 is the element
                ' ID, column 1 the end number, and columns 7 and 8 the ID and sub number of the
                ' connected point.
                For i = 1 To 2
                    ' Row 0 is skipped because it is treated as the grid header; every grid scan
                    ' in this form starts at row 1.
                    For intCount1 = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(intCount1, 0) = mBuzaiID And frmMain.flexPoint.Item(intCount1, 1) = i Then
                            intKijyunPtId = frmMain.flexPoint.Item(intCount1, 7)
                            intKijyunPtSubNo = frmMain.flexPoint.Item(intCount1, 8)
                            strTemp = frmMain.flexPoint.Item(intCount1, 9)
                            ' A positive partner ID means the end is connected. Zero or below
                            ' takes the Else branch, which shows the end in red as unconnected.
                            If intKijyunPtId > 0 Then
                                mAiteID(i - 1) = intKijyunPtId
                                mAiteSubNo(i - 1) = intKijyunPtSubNo
                                ' Finds the partner element in flexBuzai by column 2 and turns its
                                ' column 3 type code into a display name through setDuctSyurui.
                                For intCount2 = 1 To frmMain.flexBuzai.Rows.Count - 1
                                    If frmMain.flexBuzai.Item(intCount2, 2) = intKijyunPtId Then
                                        strWork = frmMain.flexBuzai.Item(intCount2, 3)
                                        If i = 1 Then
                                            lblDsyu_0.Text = setDuctSyurui(strWork)
                                        Else
                                            lblDsyu_1.Text = setDuctSyurui(strWork)
                                        End If
                                        Exit For
                                    End If
                                Next

                                ' Finds the partner's own point row, by ID and sub number, to show
                                ' its size.
                                For intCount2 = 1 To frmMain.flexPoint.Rows.Count - 1
                                    If frmMain.flexPoint.Item(intCount2, 0) = intKijyunPtId And _
                                       frmMain.flexPoint.Item(intCount2, 1) = intKijyunPtSubNo Then
                                        strDsize = frmMain.flexPoint.Item(intCount2, 5)
                                        dsize = frmMain.flexPoint.Item(intCount2, 6)
                                        If i = 1 Then
                                            ' A positive DsizeW marks a rectangular size: it is
                                            ' shown as "W X H", with the diameter from column 6 on
                                            ' the next line. For example, W 150, H 100 and
                                            ' diameter 125 show as "150 X 100" and then "(φ125)".
                                            ' Otherwise only the diameter is shown, as in "100φ".
                                            If CIntSafty(frmMain.flexPoint.Item(intCount2, PointIndex.DsizeW)) > 0 Then
                                                lblSetuzoku_0.Text = CIntSafty(frmMain.flexPoint.Item(intCount2, PointIndex.DsizeW)) & " X " & _
                                                                     CIntSafty(frmMain.flexPoint.Item(intCount2, PointIndex.DsizeH)) & vbNewLine & _
                                                                     "  (φ" & dsize & ")"
                                            Else
                                                lblSetuzoku_0.Text = dsize & "φ"
                                            End If
                                        Else
                                            If CIntSafty(frmMain.flexPoint.Item(intCount2, PointIndex.DsizeW)) > 0 Then
                                                lblSetuzoku_1.Text = CIntSafty(frmMain.flexPoint.Item(intCount2, PointIndex.DsizeW)) & " X " & _
                                                                     CIntSafty(frmMain.flexPoint.Item(intCount2, PointIndex.DsizeH)) & vbNewLine & _
                                                                     "  (φ" & dsize & ")"
                                            Else
                                                lblSetuzoku_1.Text = dsize & "φ"
                                            End If

                                        End If
                                        Exit For
                                    End If
                                Next
                            Else
                                ' An unconnected end has its checkbox hidden, so OK cannot be
                                ' asked to disconnect it, and its partner fields are reset to 0.
                                If i = 1 Then
                                    lblSetuzoku_0.ForeColor = System.Drawing.Color.Red
                                    lblSetuzoku_0.Text = "（未接続）"
                                    lblDsyu_0.Text = "（未定）"
                                    chkSetuzoku_0.Visible = False
                                    mAiteID(i - 1) = 0
                                    mAiteSubNo(i - 1) = 0
                                Else
                                    lblSetuzoku_1.ForeColor = System.Drawing.Color.Red
                                    lblSetuzoku_1.Text = "（未接続）"
                                    lblDsyu_1.Text = "（未定）"
                                    chkSetuzoku_1.Visible = False
                                    mAiteID(i - 1) = 0
                                    mAiteSubNo(i - 1) = 0
                                End If
                            End If
                        End If
                    Next
                Next
                ' 配管情報
                strOrifice = ""
                sngLen = 0
                intDuctPos = 0

                ' Only the first flexConn row with mBuzaiID in column 0 or column 1 is used. With
                ' no such row, the length and bend count stay 0.
                For intCount = 1 To frmMain.flexConn.Rows.Count - 1
                    If frmMain.flexConn.Item(intCount, 0) = mBuzaiID Or _
                       frmMain.flexConn.Item(intCount, 1) = mBuzaiID Then
                        strOrifice = frmMain.flexConn.Item(intCount, 6)
                        sngLen = CSngSafty(frmMain.flexConn.Item(intCount, ConnIndex.Dlen))
                        intDuctPos = CIntSafty(frmMain.flexConn.Item(intCount, ConnIndex.Dpos))
                        ' The partner is whichever side of the row is not this element: BuzaiID_2
                        ' when this element is side 1, otherwise BuzaiID_1.
                        If frmMain.flexConn.Item(intCount, 0) = mBuzaiID Then
                            mP2ID = CIntSafty(frmMain.flexConn.Item(intCount, ConnIndex.BuzaiID_2))
                        Else
                            mP2ID = CIntSafty(frmMain.flexConn.Item(intCount, ConnIndex.BuzaiID_1))
                        End If
                        Exit For
                    End If
                Next

                ' The shown values are also saved as the originals that OK compares against.
                txtDuct.Text = sngLen
                txtCurve.Text = intDuctPos
                mDuctLen = sngLen
                mDuctCurve = intDuctPos
                objZ = Nothing
            End If
            ' Clearing Tag ends the one-time setup; the flag is cleared even when the string split
            ' gave too few fields.
            Me.Tag = ""
            OK_Button.Focus()
            mintInfoWindowSw = 1
        End If
    End Sub

    ''' <summary>
    ''' Saves the window position to L_W only if initialization completed. Load then reuses this
    ''' position for the next window.
    ''' </summary>
    Private Sub frmPropConnL_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If mintInfoWindowSw = 1 Then
            L_W.InfoLeft = Me.Location.X
            L_W.InfoTop = Me.Location.Y
        End If
    End Sub
    ''' <summary>
    ''' Only positions the window and arms the Tag flag; the controls are filled later, in
    ''' Activated.
    ''' </summary>
    Private Sub frmPropDuct_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A saved position with a positive left or top means the window was placed before, so it
        ' is restored through SetSubWindowPos.
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            SetSubWindowPos(Me, 0)
        Else
            ' On first use the window sits just left of Panel_0, with its bottom aligned to the
            ' panel's bottom. For example, a panel at screen (500, 100) with height 600 and a 300
            ' by 200 form gives the location (200, 500).
            Me.Location = New Point(frmMain.Panel_0.PointToScreen(Point.Empty).X - Me.Width, frmMain.Panel_0.PointToScreen(Point.Empty).Y + frmMain.Panel_0.Height - Me.Height)
        End If
        Me.Tag = "Initialize"
    End Sub
    ''' <summary>
    ''' Applies the edits in a fixed order: duct data to flexConn, unlinking of checked ends in
    ''' flexPoint, then the color on the Zukei. The form closes afterwards.
    ''' </summary>
    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim objZ As Zukei = Nothing
        Dim strDataList(-1) As String
        Dim intChangeSW As Short
        Dim intCount As Short
        Dim intCount1 As Short
        Dim intNo As Short
        Dim intAiteID As Short
        Dim intAiteSubNo As Short
        Dim strColorCodeName As String
        Dim intSyuCode As Short
        Dim intFeed As Short
        Dim sngDuctLen As Single

        ' 配管情報
        intChangeSW = 0
        intCount = 0
        strColorCodeName = ""
        sngDuctLen = 0
        intFeed = 0

        ' An empty or zero length is written as 3. The change test below uses the raw entry, so
        ' clearing a length of 3 still counts as a change, and 3 is written back.
        sngDuctLen = CSngSafty(txtDuct.Text)
        If sngDuctLen = 0 Then sngDuctLen = 3
        If CSngSafty(txtDuct.Text) = mDuctLen Then
        Else
            intChangeSW = 1
        End If
        ' The bend count is parsed as Single and stored in a Short, so a fractional entry is
        ' rounded when it is written. The change test parses it with CIntSafty instead.
        intFeed = CSngSafty(txtCurve.Text)

        If CIntSafty(txtCurve.Text) = mDuctCurve Then
        Else
            intChangeSW = 1
        End If
        ' 配管情報の更新
        If intChangeSW = 1 Then
            ' Clears the main form's duct calculation flag, as the line's own note says, so the
            ' changed values take part in the next duct calculation.
            frmMain.mintDuctCalc = 0 '更新時にも配管計算フラグをクリア
            ' Uses the same first-matching-row rule as Activated and writes the length and bend
            ' count into columns 3 and 4.
            For intCount = 1 To frmMain.flexConn.Rows.Count - 1
                If frmMain.flexConn.Item(intCount, 0) = mBuzaiID Or _
                   frmMain.flexConn.Item(intCount, 1) = mBuzaiID Then
                    frmMain.flexConn.Item(intCount, 3) = sngDuctLen
                    frmMain.flexConn.Item(intCount, 4) = intFeed
                    Exit For
                End If
            Next
        End If
        ' 接続情報
        intNo = 0
        ' A checked end is disconnected on both sides. The first test clears the partner point's
        ' own link columns 7 to 9. The second test clears every row that links to the partner,
        ' which includes this element's end.
        If chkSetuzoku_0.Checked = True Then
            intAiteID = mAiteID(intNo)
            intAiteSubNo = mAiteSubNo(intNo)
            For intCount1 = 1 To frmMain.flexPoint.Rows.Count - 1
                If frmMain.flexPoint.Item(intCount1, 0) = intAiteID And _
                   frmMain.flexPoint.Item(intCount1, 1) = intAiteSubNo Then
                    frmMain.flexPoint.Item(intCount1, 7) = 0
                    frmMain.flexPoint.Item(intCount1, 8) = 0
                    frmMain.flexPoint.Item(intCount1, 9) = ""
                End If
                If frmMain.flexPoint.Item(intCount1, 7) = intAiteID And _
                   frmMain.flexPoint.Item(intCount1, 8) = intAiteSubNo Then
                    frmMain.flexPoint.Item(intCount1, 7) = 0
                    frmMain.flexPoint.Item(intCount1, 8) = 0
                    frmMain.flexPoint.Item(intCount1, 9) = ""
                End If
            Next
        End If
        intNo = 1
        ' Same disconnection for end 2, using index 1 of the partner arrays.
        If chkSetuzoku_1.Checked = True Then
            intAiteID = mAiteID(intNo)
            intAiteSubNo = mAiteSubNo(intNo)
            For intCount1 = 1 To frmMain.flexPoint.Rows.Count - 1
                If frmMain.flexPoint.Item(intCount1, 0) = intAiteID And _
                   frmMain.flexPoint.Item(intCount1, 1) = intAiteSubNo Then
                    frmMain.flexPoint.Item(intCount1, 7) = 0
                    frmMain.flexPoint.Item(intCount1, 8) = 0
                    frmMain.flexPoint.Item(intCount1, 9) = ""
                End If
                If frmMain.flexPoint.Item(intCount1, 7) = intAiteID And _
                   frmMain.flexPoint.Item(intCount1, 8) = intAiteSubNo Then
                    frmMain.flexPoint.Item(intCount1, 7) = 0
                    frmMain.flexPoint.Item(intCount1, 8) = 0
                    frmMain.flexPoint.Item(intCount1, 9) = ""
                End If
            Next
        End If
        ' 部材情報の更新
        strColorCodeName = ""
        ' Takes the name of the first checked radio button; with none checked the name stays "".
        For intSyuCode = 0 To 5
            If optColorCode(intSyuCode).Checked = True Then
                strColorCodeName = strColorName(intSyuCode)
                Exit For
            End If
        Next
        ' The color is written only when it changed. The target Zukei is found again by blnSelect,
        ' so the selection must not have moved while the form was open.
        If mstrColorCodeName <> strColorCodeName Then
            For Each objZ In mcolZukeis
                If objZ.blnSelect = True Then
                    Exit For
                End If
            Next
            objZ.strColorCodeName = strColorCodeName
            objZ = Nothing
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds the index-aligned arrays that map each color radio button to its color name. It must
    ''' run before Activated or OK reads either array.
    ''' </summary>
    Private Sub InitiailizeControl()

        With Me
            .KeyPreview = True
        End With

        ' The order here must match strColorName below, because one index links a button to its
        ' name.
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
    ''' <summary>
    ''' Maps a duct type code to a display name. Some codes have fixed names, most are looked up
    ''' with SetCodeFiguretoName under the key "DuctSyu_S", and unknown codes give "(未定)".
    ''' </summary>
    Private Function setDuctSyurui(ByVal strSyu As String) As String
        Dim strDsyurui As String = ""
        Dim strKey As String

        setDuctSyurui = ""
        ' Select Case runs only the first Case that matches. H0 appears in two Cases, so it always
        ' gets the fixed name from the earlier one.
        Select Case strSyu
            Case "D0", "D1", "D2"
                strDsyurui = "断熱"
            Case "N0", "N1", "N2"
                strDsyurui = "不燃"
            Case "H0", "H1", "H2"
                strDsyurui = "高断熱"
            Case "F0", "F1"
                strDsyurui = "フレキ"
            Case "S0", "S1"
                strDsyurui = "消音"
            Case "X0"
                strDsyurui = "硬質ダクト"
            Case "Y0"
                strDsyurui = "亜鉛ﾒｯｷ鋼管"
            Case "Z0"
                strDsyurui = "塩化ﾋﾞﾆｰﾙ管"
            Case "X1"
                strDsyurui = "ｽﾊﾟｲﾗﾙﾀﾞｸﾄ"
            Case "Y1"
                strDsyurui = "ﾌﾚｷｼﾌﾞﾙﾀﾞｸﾄ"
            Case "D3"
                strDsyurui = "換気保湿(AD)"
            Case "D4"
                strDsyurui = "気調QQ(AD)"
            ' Codes whose names are not fixed here are resolved through the shared "DuctSyu_S"
            ' code list; all the later lookup branches pass the same key.
            Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "N3"
                strDsyurui = "消音断熱(AD)"
            Case "N4"
                strDsyurui = "高断熱耐湿(AD)"
            Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "F2"
                strDsyurui = "非断熱換気(AD)"
            Case "F3"
                strDsyurui = "アルミラミネート(AD)"
            Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "Y2"
                strDsyurui = "ｻｲﾚﾝﾄﾌﾚｯｸｽ-N"
            Case "Y3"
                strDsyurui = "ｻｲﾚﾝﾄﾌﾚｯｸｽ-S"
            Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9", "H10", "H11", "H12", "H13", "H14", "H15"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)

            Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)

            Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)

            Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            Case "A0", "A1"
                strKey = "DuctSyu_S"
                strDsyurui = SetCodeFiguretoName(strKey, strSyu)
            ' Any code not listed above, including an empty string when no type was found, shows
            ' as undecided.
            Case Else
                strDsyurui = "(未定)"
        End Select
        Return strDsyurui
    End Function

    ''' <summary>
    ''' Closes without writing anything. FormClosing still saves the window position.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class
