' Manages the connection-properties dialog: floor, room and individual-ventilation selectors, hood
' selection and fan-flow display, plus a preview of the selected unit's connection ports. Any
' non-empty form Tag makes the selection handlers return early, so the form's own control filling
' does not trigger room rebuilds or outlet changes. chkConect checks the flexSetuzoku grid against
' per-port limits held in frmMain. The room handlers raise mintFloorChg to 1 only while Room_Set
' runs and reset it straight after. DispImage temporarily overrides the shared L_W drawing ratio
' and offsets, and restores them before it returns.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Partial Public Class frmPropD_QC
    Inherits System.Windows.Forms.Form

    '面数(更新用)

    '部屋選択時
    Private Sub cboFloor_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFloor.SelectedIndexChanged

        ' Focus moves to OK first, so it happens even when the non-empty Tag check below ends the
        ' handler.
        OK_Button.Focus()

        Dim i As Short
        Dim EndCnt As Short
        Dim EndLst As String
        Dim SplitList() As String

        If Me.Tag <> "" Then Exit Sub
        i = 0
        EndLst = ""
        EndCnt = 0
        ReDim SplitList(-1)             'Vb.net

        ' A nonzero lbl6.Tag clears the typed room, the room text and the selection before the
        ' room list is rebuilt for the new floor.
        If CIntSafty(Me.lbl6.Tag) Then
            txtRoom.Text = ""
            cboRoom.Text = ""
            cboRoom.SelectedIndex = -1
            lbl6.Tag = ""
        End If

        mintFloorChg = 1                                    '20040917
        Call Room_Set()

        mintFloorChg = 0                                    '20040917
        ' In individual-ventilation mode the room fields are always cleared after the rebuild,
        ' whatever lbl6.Tag held.
        If MintKobetu = 1 Then
            txtRoom.Text = ""
            cboRoom.Text = ""
            cboRoom.SelectedIndex = -1
            lbl6.Tag = ""
        End If

    End Sub

    '常時無しと思われます
    Private Sub cboNotch_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNotch.SelectedIndexChanged
        OK_Button.Focus()
    End Sub

    Private Sub cmdRoom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRoom.Click

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.Close()

    End Sub

    '接続チェック
    Public Function chkConect() As Boolean

        ' Returns True only when every checked port type is within its limits. On the first
        ' violation it shows a message and returns False, and the remaining types are not checked.
        Dim i As Short

        Dim strChk As String

        Dim lngCnt As Short                         '3.5

        Dim sngdummy As Short
        Dim StrArray(6) As String
        Dim intLoop As Short
        Dim Cell As String

        Dim intRowsMin As Short
        Dim intRowsMax As Short

        lngCnt = 0
        sngdummy = 0
        chkConect = False

        StrArray(0) = "WC"
        StrArray(1) = "RA"
        StrArray(2) = "SA"
        StrArray(3) = "EA"
        StrArray(4) = "OA"
        intLoop = 0

        ' Only WC, RA, SA, EA and OA (indices 0 to 4) are checked.
        For intLoop = 0 To 4
            Cell = StrArray(intLoop)

            lngCnt = 0
            sngdummy = 0

            ' Row 0 is the header. A row belongs to a type when the first two characters of column
            ' 0, as taken by AnsiLeftB, equal the type code.
            For i = 1 To Me.flexSetuzoku.Rows.Count - 1
                If AnsiLeftB(CStr(Me.flexSetuzoku.Item(i, 0)), 2) = StrArray(intLoop) Then

                    ' A row with SubNo of 1 or more and column 5 checked is tallied separately.
                    ' Every other matching row counts toward lngCnt, the number of ports in use.
                    If CIntSafty(Me.flexSetuzoku.Item(i, SetuzokuIndex.SubNo)) >= 1 Then
                        If Me.flexSetuzoku.Item(i, 5) = True Then
                            sngdummy = sngdummy + 1
                        Else
                            lngCnt = lngCnt + 1
                        End If
                    Else
                        lngCnt = lngCnt + 1
                    End If
                End If
            Next i

            ' The minimum and maximum come from the frmMain count fields for the current type.
            Select Case Cell

                Case "WC"
                    intRowsMin = frmMain.mintWC.MinCnt
                    intRowsMax = frmMain.mintWC.MaxCnt

                Case "RA"
                    intRowsMin = frmMain.mintRA.MinCnt
                    intRowsMax = frmMain.mintRA.MaxCnt

                Case "SA"
                    intRowsMin = frmMain.mintSA.MinCnt
                    intRowsMax = frmMain.mintSA.MaxCnt

                Case "EA"
                    intRowsMin = frmMain.mintEA.MinCnt
                    intRowsMax = frmMain.mintEA.MaxCnt

                Case "OA"
                    intRowsMin = frmMain.mintOA.MinCnt
                    intRowsMax = frmMain.mintOA.MaxCnt

                Case "BR"
                    intRowsMin = frmMain.mintBR.MinCnt
                    intRowsMax = frmMain.mintBR.MaxCnt

            End Select

            ' A maximum of 0 skips both checks for this type. For example, with a maximum of 2 and
            ' three in-use RA rows, the maximum message appears and the function returns False.
            If intRowsMax = 0 Then    'スルー
            Else
                ' A minimum of 999 skips the minimum check. Otherwise fewer in-use ports than the
                ' minimum fails with the unconnected-port message.
                If lngCnt > intRowsMax Then    ' 使用口数のほうが大きなMAX値。エラー返し。
                    strChk = "本体( " & mstrHinban & " ) の "
                    strChk = strChk & StrArray(intLoop) & " 最大接続口数は、" & intRowsMax & " 個です。" & vbCrLf _
                    & "接続口を確認して下さい。" & vbCrLf _
                    & "　未使用欄をチェックして使用しない接続口を決定して下さい。"
                    MsgBox(strChk, MsgBoxStyle.Information, "接続ﾁｪｯｸ")
                    Exit Function
                ElseIf intRowsMin = 999 Then
                ElseIf lngCnt < intRowsMin Then
                    ' 使用口数のほうが小さなMIN値。エラー返し。
                    strChk = "本体( " & mstrHinban & " ) の "
                    strChk = strChk & StrArray(intLoop) & " 最低接続口数は、" & intRowsMin & " 個です。" & vbCrLf _
                    & "未使用とした 接続口を確認して下さい。"
                    MsgBox(strChk, MsgBoxStyle.Information, "未接続ﾁｪｯｸ")
                    Exit Function
                End If
            End If
        Next intLoop
        ' Reached only when all five types pass.
        chkConect = True

    End Function

    ''' <summary>
    ''' Calls frmMain.SetConectMinMax for the model, then shows the fan group and hood controls only
    ''' when frmMain.mintFanType is above 0.
    ''' </summary>
    Private Sub SetSetuzokuIni(ByVal strHinban As String)

        Call frmMain.SetConectMinMax(strHinban)

        If frmMain.mintFanType > 0 Then
            grpFan.Visible = True
            lblHood.Visible = True
            lblHoodHinban.Visible = True
            cmdHood.Visible = True

            ' The flow box is enabled only in eco mode with fan type Ran1. Outside eco mode both
            ' listed types disable it, and other fan types leave its state unchanged.
            If gIni.intEcoMode = 1 Then
                Select Case frmMain.mintFanType
                    Case FanType.Ran1
                        txtFanQ.Enabled = True
                    Case FanType.Nothing, FanType.Default
                        txtFanQ.Enabled = False
                End Select
            Else
                Select Case frmMain.mintFanType
                    Case FanType.Ran1
                        txtFanQ.Enabled = False
                    Case FanType.Nothing, FanType.Default
                        txtFanQ.Enabled = False
                End Select
            End If
            ' Fan type 12 hides the fan group, but the hood label, hood part number and hood
            ' button stay visible.
            If frmMain.mintFanType = 12 Then
                grpFan.Visible = False
            End If
        Else
            grpFan.Visible = False
            lblHood.Visible = False
            lblHoodHinban.Visible = False
            cmdHood.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Index 0 selects individual ventilation (apply code 2, area 0). Any other index sets area to
    ''' the index and apply code to index + 50. For example, index 3 gives area 3 and code 53, and
    ''' the codes stay within 50 to 57 for up to eight areas.
    ''' </summary>
    Private Sub cboKobetu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboKobetu.SelectedIndexChanged

        Dim i As Short

        If Me.Tag <> "" Then Exit Sub

        If cboKobetu.SelectedIndex = 0 Then
            MintKobetu = 1
            mintAreaNo = 0
            mintApplyKbn = 2
        Else
            MintKobetu = 0
            mintApplyKbn = CShort(cboKobetu.SelectedIndex + 50)  'MAX8個(50-57)
            mintAreaNo = CShort(cboKobetu.SelectedIndex)
        End If

        ' A pending cancel flag skips the room-list rebuild for this one change only, because the
        ' flag is reset to 0 at the end.
        If mintKobetu_Cancel = 1 Then
        Else

            ' The room choices come from lstRoom0 for shared ventilation and lstRoom1 for
            ' individual ventilation. Typing a room name is allowed only in shared mode.
            cboRoom.Items.Clear()

            If MintKobetu = 0 Then
                For i = 0 To lstRoom0.Items.Count - 1
                    Call cboRoom.Items.Add(lstRoom0.Items(i).ToString())
                Next i
                txtRoom.Enabled = True
            End If
            If MintKobetu = 1 Then
                For i = 0 To lstRoom1.Items.Count - 1
                    Call cboRoom.Items.Add(lstRoom1.Items(i).ToString())
                Next i
                txtRoom.Enabled = False
                If lstRoom1.Items.Count() > 0 Then
                    cboRoom.SelectedIndex = 0
                End If
            End If

            '2004/09/17
            mintFloorChg = 1                                    '20040917
            Call Room_Set()
            mintFloorChg = 0                                    '20040917

            ' After Room_Set the selection and text are cleared, so no room stays chosen after the
            ' mode changes.
            lbl6.Tag = 0
            '個別換気の時 
            If MintKobetu = 1 Then
                cboRoom.SelectedIndex = -1
            End If
            cboRoom.Text = ""
            txtRoom.Text = ""
            lbl6.Tag = ""
        End If

        mintKobetu_Cancel = 0
        OK_Button.Focus()

    End Sub

    ''' <summary>
    ''' When the individual-ventilation room list is empty, opening the drop-down shows a warning to
    ''' set such rooms first, and focus returns to OK.
    ''' </summary>
    Private Sub cboRoom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoom.DropDown

        If MintKobetu = 1 Then
            If cboRoom.Items.Count = 0 Then
                MsgBox("個別換気の部屋がありません。" & vbCrLf & "部屋設定画面で個別換気の部屋を設定してください。", MsgBoxStyle.OkOnly, "部屋一覧")
                OK_Button.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws the selected shape into picZukei and builds port labels. When intSW is 0 it uses the
    ''' stored shape's sizes, ports and face counts. When intSW is 1 it uses the form's current edit
    ''' values.
    ''' </summary>
    Private Sub DispImage(ByVal intSW As Short, ByVal intRACnt As Short, ByVal intSACnt As Short, ByVal intEACnt As Short, ByVal intOACnt As Short, ByVal intWCCnt As Short)

        Dim xZukei As Zukei = Nothing
        Dim mColDraw As New Zukei
        Dim hDC As Integer
        Dim Graph As Graphics
        Dim sngRatio As Single
        Dim lngOffsetX As Integer
        Dim lngOffsetY As Integer
        Dim intMaxBiki As Integer       '基点部の最大長指定（）
        Dim i As Short
        Dim j As Short
        Dim intOAIdx As Short
        Dim intEAIdx As Short
        Dim intRAIdx As Short
        Dim intSAIdx As Short
        Dim intWCIdx As Short
        Dim FacIdx As Short             '基点符号(RA1/SA1/OA1に使用)
        Dim FacBoard As String          '基点部
        Dim strCon As String            '接続口
        Dim strOA(10) As String
        Dim strRA(10) As String
        Dim strSA(10) As String
        Dim strEA(10) As String
        Dim strdummy() As String        '12.18

        ' The shared L_W ratio and offsets are saved here and restored at the end, because this
        ' preview draws with its own values.
        sngRatio = CSng(L_W.Ratio)
        lngOffsetX = CInt(L_W.OffsetX)
        lngOffsetY = CInt(L_W.OffsetY)

        '描画クリア
        Dim imgOld As System.Drawing.Image = Me.picZukei.Image
        ' The new bitmap is assigned before the old image is disposed, so the picture box never
        ' holds a disposed image.
        Me.picZukei.Image = New Bitmap(Me.picZukei.Width, Me.picZukei.Height)
        If imgOld IsNot Nothing Then imgOld.Dispose()
        Graph = Graphics.FromImage(Me.picZukei.Image)
        ' Zukei.Draw takes a device handle. The handle must be released before the Graphics object
        ' is disposed.
        hDC = Graph.GetHdc()
        L_W.OffsetX = 0
        L_W.OffsetY = 0

        '製図用データに選択状態の部屋データをコピー
        For Each xZukei In mcolZukeis
            If xZukei.blnSelect Then
                Exit For
            End If
        Next

        mColDraw = New Zukei

        '製図用データに描画データのコピー

        mColDraw.intType = xZukei.intType

        ' Types 27 and 28 take their sizes from the form when intSW is 1. Each size is divided by
        ' the planning scale, for example mintSizeW 1800 at scale 50 gives 36.
        If xZukei.intType = 27 Or xZukei.intType = 28 Then                          '9/3 ﾌﾗｸﾞ追加
            mColDraw.lngValue1 = 20
            mColDraw.lngValue2 = 20

            If intSW = 0 Then
                mColDraw.lngValue5 = xZukei.lngValue5
            Else
                mColDraw.lngValue5 = CInt(CDblSafty(CStr(mintSizeW)) / (CDblSafty(frmMain.lblScalePlanning.Text)))
            End If

            mColDraw.lngValue6 = 0
            If intSW = 0 Then
                mColDraw.lngValue7 = xZukei.lngValue7
            Else
                mColDraw.lngValue7 = CInt(CDblSafty(CStr(mintSizeD)) / (CDblSafty(frmMain.lblScalePlanning.Text)))
            End If
            If intSW = 0 Then
                mColDraw.lngValue3 = xZukei.lngValue3
            Else
                mColDraw.lngValue3 = CInt(CDblSafty(CStr(mintBathSizeW)) / (CDblSafty(frmMain.lblScalePlanning.Text)))
            End If
            If intSW = 0 Then
                mColDraw.lngValue4 = xZukei.lngValue4
            Else
                mColDraw.lngValue4 = CInt(CDblSafty(CStr(mintBathSizeD)) / (CDblSafty(frmMain.lblScalePlanning.Text)))
            End If

            mColDraw.sngValue9 = 1


            mColDraw.strStrings = xZukei.strStrings

            If intSW = 0 Then
                mColDraw.ConPointWork = xZukei.ConPointWork
            Else
                mColDraw.ConPointWork = ConPointWork
            End If

            If intSW = 0 Then
                mColDraw.intFaceCnt_D = xZukei.intFaceCnt_D
                mColDraw.intFaceCnt_L = xZukei.intFaceCnt_L
                mColDraw.intFaceCnt_R = xZukei.intFaceCnt_R
                mColDraw.intFaceCnt_U = xZukei.intFaceCnt_U
            Else
                mColDraw.intFaceCnt_D = mintFaceCnt_D
                mColDraw.intFaceCnt_L = mintFaceCnt_L
                mColDraw.intFaceCnt_R = mintFaceCnt_R
                mColDraw.intFaceCnt_U = mintFaceCnt_U
            End If

            ' The larger of width and depth sets the scale. For example, a larger side of 36 gives
            ' 32 / 36 × 2 × 0.95, which is about 1.69.
            If mColDraw.lngValue5 > mColDraw.lngValue7 Then
                intMaxBiki = mColDraw.lngValue5
            Else
                intMaxBiki = mColDraw.lngValue7
            End If

            mColDraw.sngValue9 = (Me.picZukei.Width) / (intMaxBiki)
            mColDraw.sngValue9 = (32 / intMaxBiki * 2)        '2倍   '4倍だった 20040107
            mColDraw.sngValue9 = mColDraw.sngValue9 * 0.95
            mColDraw.lngValue1 = CInt(mColDraw.lngValue5 / 2 * mColDraw.sngValue9)
            mColDraw.lngValue2 = CInt(mColDraw.lngValue7 / 2 * mColDraw.sngValue9)
        Else
            '  基本情報セット
            mColDraw.lngValue1 = 20
            mColDraw.lngValue2 = 20
            mColDraw.lngValue5 = xZukei.lngValue5
            mColDraw.lngValue6 = 90
            mColDraw.lngValue7 = xZukei.lngValue7
            mColDraw.sngValue9 = 1

            mColDraw.strStrings = xZukei.strStrings
            mColDraw.ConPointWork = xZukei.ConPointWork
            mColDraw.intFaceCnt_D = xZukei.intFaceCnt_D
            mColDraw.intFaceCnt_L = xZukei.intFaceCnt_L
            mColDraw.intFaceCnt_R = xZukei.intFaceCnt_R
            mColDraw.intFaceCnt_U = xZukei.intFaceCnt_U

            ' When editing, field index 10 of the comma-separated strStrings is replaced with
            ' mintShapeType. This happens only when there are more than 10 fields, and the fields
            ' are then rejoined with commas.
            If intSW = 1 Then
                Dim MstrHinbanLen As Short
                ReDim strdummy(-1)                          'VB.net 12.18
                MstrHinbanLen = SplitStringByDelimiter(mColDraw.strStrings, strdummy, ",")

                If MstrHinbanLen > 10 Then
                    strdummy(10) = mintShapeType
                    mColDraw.strStrings = ""
                    For j = 0 To MstrHinbanLen - 1
                        mColDraw.strStrings = mColDraw.strStrings & strdummy(j)
                        If j <> MstrHinbanLen - 1 Then
                            mColDraw.strStrings = mColDraw.strStrings & ","
                        End If
                    Next
                End If
            End If
            ' Other shapes are scaled so that twice lngValue5 spans the picture width.
            intMaxBiki = mColDraw.lngValue5 * 2
            mColDraw.sngValue9 = (Me.picZukei.Width) / (intMaxBiki)
            mColDraw.lngValue1 = CInt(mColDraw.lngValue5 * 2 / 2 * mColDraw.sngValue9)
        End If

        xZukei = Nothing

        ' The preview is drawn at ratio 0.8 with a −5 offset. Both centre coordinates are half the
        ' picture width.
        L_W.Ratio = 0.8
        L_W.OffsetX = -5
        L_W.OffsetY = -5
        mColDraw.lngValue1 = CInt(picZukei.Width / 2)
        mColDraw.lngValue2 = CInt(picZukei.Width / 2)

        mColDraw.Draw(hDC)
        Graph.ReleaseHdc()
        Graph.Dispose()
        Me.picZukei.Invalidate()

        '各接続口の符号を作成する。
        intEAIdx = 0
        intRAIdx = 0
        intOAIdx = 0
        intSAIdx = 0
        intWCIdx = 0
        ReDim strOA(10)
        strOA(0) = ""           '12.18
        strOA(1) = ""
        strOA(2) = ""
        strOA(3) = ""
        strOA(4) = ""
        strOA(5) = ""
        strOA(6) = ""
        strOA(7) = ""
        strOA(8) = ""
        strOA(9) = ""
        strOA(10) = ""

        ReDim strRA(10)
        strRA(0) = ""           '12.18
        strRA(1) = ""
        strRA(2) = ""
        strRA(3) = ""
        strRA(4) = ""
        strRA(5) = ""
        strRA(6) = ""
        strRA(7) = ""
        strRA(8) = ""
        strRA(9) = ""
        strRA(10) = ""

        ReDim strSA(10)
        strSA(0) = ""           '12.18
        strSA(1) = ""
        strSA(2) = ""
        strSA(3) = ""
        strSA(4) = ""
        strSA(5) = ""
        strSA(6) = ""
        strSA(7) = ""
        strSA(8) = ""
        strSA(9) = ""
        strSA(10) = ""

        ReDim strEA(10)
        strEA(0) = ""           '12.18
        strEA(1) = ""
        strEA(2) = ""
        strEA(3) = ""
        strEA(4) = ""
        strEA(5) = ""
        strEA(6) = ""
        strEA(7) = ""
        strEA(8) = ""
        strEA(9) = ""
        strEA(10) = ""

        ' Ports 0 to 20 are labelled with their type code. A number suffix is added only when that
        ' type's count argument is above 1. For example, with intRACnt 2 the RA ports become RA1
        ' and RA2 in the order they appear.
        For i = 0 To 20
            strCon = mColDraw.ConPointWork(i).Syu

            If strCon = "RA" Then
                If intRACnt > 1 Then
                    intRAIdx = intRAIdx + 1
                    strCon = strCon & intRAIdx
                End If
            End If
            If strCon = "SA" Then
                If intSACnt > 1 Then
                    intSAIdx = intSAIdx + 1
                    strCon = strCon & intSAIdx
                End If
            End If
            If strCon = "WC" Then
                If intWCCnt > 1 Then
                    intWCIdx = intWCIdx + 1
                    strCon = strCon & intWCIdx
                End If
            End If
            If strCon = "EA" Then
                If intEACnt > 1 Then
                    intEAIdx = intEAIdx + 1
                    strCon = strCon & intEAIdx
                End If
            End If
            If strCon = "OA" Then
                If intOACnt > 1 Then
                    intOAIdx = intOAIdx + 1
                    strCon = strCon & intOAIdx
                End If
            End If

            ' The Face code's first character selects the side, and its second character is the
            ' slot index. R0 goes to strOA(10), other R slots go to strEA, and U, L and D go to
            ' strRA, strSA and strOA.
            FacIdx = CIntSafty(AnsiMidB(mColDraw.ConPointWork(i).Face, 2, 1))
            FacBoard = AnsiLeftB(mColDraw.ConPointWork(i).Face, 1)
            Select Case FacBoard
                Case "R"
                    If FacIdx = 0 Then
                        strOA(10) = strCon
                    Else
                        strEA(FacIdx) = strCon
                    End If
                Case "U"
                    strRA(FacIdx) = strCon
                Case "L"
                    strSA(FacIdx) = strCon
                Case "D"
                    strOA(FacIdx) = strCon
            End Select

        Next
        mColDraw = Nothing

        ' Restores the shared drawing settings saved at entry.
        L_W.Ratio = sngRatio
        L_W.OffsetX = lngOffsetX
        L_W.OffsetY = lngOffsetY

    End Sub

    ''' <summary>
    ''' Reacts only to column 5, the column chkConect treats as marking a port unused, and only when
    ''' the fan type is above 0.
    ''' </summary>
    Private Sub flexSetuzoku_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexSetuzoku.AfterEdit
        Dim intFlg As Short

        If e.Col = 5 Then
            If frmMain.mintFanType > 0 Then
                intFlg = 0
                ' The flow box is toggled only in eco mode or when MintKikiType is 9. A checked
                ' cell disables it for MintKikiType 1, and every other case enables it.
                If gIni.intEcoMode = 1 Then
                    intFlg = 1
                Else
                    If MintKikiType = 9 Then
                        intFlg = 1
                    End If
                End If
                If intFlg = 1 Then
                    If Me.flexSetuzoku.Item(e.Row, e.Col) = True Then
                        If MintKikiType = 1 Then
                            txtFanQ.Enabled = False
                        Else
                            txtFanQ.Enabled = True
                        End If
                    Else
                        txtFanQ.Enabled = True
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' When the last hyphen is past index 3, only the first two hyphen-separated parts are kept.
    ''' For example, ABC-12-34 becomes ABC-12, while AB-1 is kept as it is. The result is then used
    ''' as a LIKE prefix against MstHinS1.
    ''' </summary>
    Private Sub GetHood(ByRef strHinban As String)
        Dim strhin As String
        Dim strSubhin As String
        Dim strHinSplit() As String

        strhin = strHinban
        strSubhin = ""
        ReDim strHinSplit(-1)
        If strhin.LastIndexOf("-") > 3 Then
            strHinSplit = strhin.Split("-")
            strhin = strHinSplit(0) & "-" & strHinSplit(1)
        End If

        ' Single quotes are doubled before the value is placed in the LIKE pattern.
        gcmdMst.CommandText = "select * from MstHinS1 WHERE Hinban LIKE '" & strhin.Replace("'", "''") & "%'"
        gdbRD = gcmdMst.ExecuteReader
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read
            Loop
        End If
        gdbRD.Close()
    End Sub

    ''' <summary>
    ''' Passes the current hood part number to frmHood through flexHinban.Tag and opens it as a
    ''' dialog.
    ''' </summary>
    Private Sub cmdHood_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHood.Click

        Dim tmpHinban As String
        Dim Cancel As Short
        Dim GenValue As Short
        Dim ValueGen As Short
        Dim intm As Short
        Dim dblFlow1 As Single
        Dim dblFanQ As Single
        Dim dblFlow3 As Single
        Dim strParts As String
        Dim strAlign As String                                      '3.13


        tmpHinban = lblHoodHinban.Text
        frmPropD.mstrHinban = Me.mstrHinban
        frmHood.flexHinban.Tag = Trim(lblHoodHinban.Text)
        frmHood.MintYuatuBuzaiFlg = 0            '10.09 Add Start
        '-------------------------------------------'10.09 Add End
        Cancel = frmHood.ShowDialog

        ' Cancel, or choosing the same hood again, only disposes the dialog. The label and flow
        ' values are left unchanged.
        If Cancel = System.Windows.Forms.DialogResult.Cancel Then
            frmHood.Dispose()
        ElseIf frmHood.MstrHinbanH = tmpHinban Then
            frmHood.Dispose()
        Else
            ' The new part number is read before Dispose, because frmHood's fields are needed
            ' after it closes.
            Me.lblHoodHinban.Text = frmHood.MstrHinbanH
            frmHood.Dispose()

            dblFlow1 = CSng(0)
            dblFanQ = 0
            dblFlow3 = CSng(0)

            strAlign = Me.lblHoodHinban.Text
            strParts = ""
            GenValue = CInt(1)
            ValueGen = 1
            intm = 0

            ' GetNotch_Calc_Setting runs with the model first, then GetNonDuctQ works out the fan
            ' flow for the model and the new hood.
            Call GetNotch_Calc_Setting(mstrHinban, intm, GenValue)
            gintHinbanSw = 0
            Call GetNonDuctQ(Me.mstrHinban, Me.lblHoodHinban.Text, dblFanQ, dblFlow1, dblFlow3, ValueGen, GenValue, strParts)

            ' dblFanQ starts at 0. If it is still 0 afterwards, the box shows 0 and the
            ' original-flow label shows the literal ---. Otherwise both show two decimals.
            If dblFanQ = 0 Then
                Me.txtFanQ.Text = Format(dblFanQ, "0")
                Me.lblFanQOrg.Text = Format(dblFanQ, "---")
            Else
                Me.txtFanQ.Text = Format(dblFanQ, "0.00")
                Me.lblFanQOrg.Text = Format(dblFanQ, "0.00")
            End If

        End If
    End Sub

    '置く数変更
    Private Sub cmbDU_0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDU_3.SelectedIndexChanged, cmbDU_2.SelectedIndexChanged, cmbDU_1.SelectedIndexChanged, cmbDU_0.SelectedIndexChanged
        ' Shared by the four up/down outlet combos. The sender's name gives the index 0 to 3
        ' passed to DU_Change.
        Dim Index As Short                          '上下吹出口のインデックス

        Index = 0
        Select Case CStr(sender.Name)
            Case "cmbDU_0"
                Index = 0
            Case "cmbDU_1"
                Index = 1
            Case "cmbDU_2"
                Index = 2
            Case "cmbDU_3"
                Index = 3
        End Select

        ' Outlet changes are applied only when the form Tag is empty.
        If Me.Tag = "" Then
            Call DU_Change(Index)
        End If

    End Sub

    Private Sub cmbDU_0_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbDU_0.Validating

    End Sub

    '置く数変更
    Private Sub cmbEL_0_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEL_2.SelectedIndexChanged, cmbEL_1.SelectedIndexChanged, cmbEL_0.SelectedIndexChanged
        ' Shared by the three left/right outlet combos. The sender's name gives the index 0 to 2
        ' passed to EL_Change.
        Dim Index As Short                          '左右吹出口のインデックス

        Index = 0
        Select Case CStr(sender.Name)
            Case "cmbEL_0"
                Index = 0
            Case "cmbEL_1"
                Index = 1
            Case "cmbEL_2"
                Index = 2
        End Select

        ' As with the up/down combos, EL_Change runs only when the Tag is empty.
        If Me.Tag = "" Then
            Call EL_Change(Index)
        End If

    End Sub

End Class
