' Runs the property dialog's event handling: floor and room selection, the MintKobetu mode switch,
' connection-port count checks, a preview drawing of the selected shape, and hood part selection
' through frmHood. The handlers share form-level state. lbl6.Tag holds the chosen room ID and
' MintKobetu picks which room list fills cboRoom. mintFloorChg is raised around each Room_Set call
' so the room handler does not write back into cboFloor, and a non-empty Me.Tag makes the floor
' and mode handlers return at once. chkConect reads per-type port limits from frmMain, and
' SetSetuzokuIni is where frmMain.SetConectMinMax is called for a part number.
Option Strict Off
Option Explicit On

imports C1.Win.C1FlexGrid
imports VB = Microsoft.VisualBasic

Partial Public Class frmPropD_QD
    Inherits System.Windows.Forms.Form

#Region "その他の変数"
#End Region

    ''' <summary>
    ''' Reloads the rooms for the newly chosen floor. Focus moves to OK_Button before the Me.Tag
    ''' guard, so it moves even when the rest of the handler is skipped.
    ''' </summary>
    Private Sub cboFloor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFloor.SelectedIndexChanged

        OK_Button.Focus()

        If Me.Tag <> "" Then Exit Sub
        Dim intCode As Short = 0
        Dim strNAME As String = ""
        Dim intCnt As Short = 0
        Dim strArr() As String = {}
        ' CIntSafty returns a number, and any nonzero value counts as True, so the room fields are
        ' cleared only when a room ID is currently stored in lbl6.Tag.
        If CIntSafty(lbl6.Tag) Then
            txtRoom.Text = ""
            cboRoom.Text = ""
            cboRoom.SelectedIndex = -1
            lbl6.Tag = ""
        End If
        ' While mintFloorChg is 1, cboRoom_SelectedIndexChanged returns before it sets
        ' cboFloor.Text. A room selection made during Room_Set therefore cannot feed back into
        ' this floor combo.
        mintFloorChg = 1
        Room_Set()                                                                                    '１２日追加
        mintFloorChg = 0


        ' In MintKobetu mode 1 the room is cleared again after Room_Set, whatever Room_Set
        ' selected.
        If MintKobetu = 1 Then                                                                       '//2005/07/29 個別換気
            txtRoom.Text = ""
            cboRoom.Text = ""
            cboRoom.SelectedIndex = -1
            lbl6.Tag = ""
        End If

    End Sub

    Private Sub cboNotch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNotch.SelectedIndexChanged
        OK_Button.Focus()
    End Sub

    Private Sub cmdRoom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRoom.Click

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

#Region "接続口チェック"

    ''' <summary>
    ''' Returns True only if every port type WC, RA, SA, EA and OA passes its limits. The types are
    ''' checked in that order, and the first type that fails shows a message and returns False, so
    ''' later types are not checked.
    ''' </summary>
    Function chkConect() As Boolean
        Dim mintMaxCnt As Short
        Dim mintMinCnt As Short
        Dim i As Short = 0                                                                      '２００８／６／１６
        Dim mintConectCntAll As Short = 0
        Dim mintCnt As Short
        Dim mintSub As Short
        Dim Chk(6) As String
        Dim intLoop As Short
        Dim mstrHosoku As String
        intLoop = 0
        chkConect = False
        Chk(0) = "WC"
        Chk(1) = "RA"
        Chk(2) = "SA"
        Chk(3) = "EA"
        Chk(4) = "OA"

        ' Only indices 0 to 4 of Chk are visited, and the counters are reset for each type.
        For intLoop = 0 To 4

            i = 0
            mintConectCntAll = 0
            ' Starts at row 1 and so skips row 0 of the grid.
            For mintCnt = 1 To flexSetuzoku.Rows.Count - 1
                ' A row belongs to the type when the leading part of its column-0 text, cut by
                ' AnsiLeftB(..., 2), equals the type code, so a row such as "RA2" counts as RA.
                If AnsiLeftB(CStr(flexSetuzoku.Item(mintCnt, 0)), 2) = Chk(intLoop) Then
                    mintSub = CIntSafty(flexSetuzoku.Item(mintCnt, SetuzokuIndex.SubNo))
                    ' Rows with SubNo below 1 always count as connected. Rows with a SubNo count
                    ' only when column 5 is not True, so ticking column 5 removes a port from the
                    ' count, as the message at 121 asks the user to do.
                    If mintSub < 1 Then
                        mintConectCntAll = mintConectCntAll + 1
                    ElseIf flexSetuzoku.Item(mintCnt, 5) = True Then
                        i = i + 1
                    Else                                                                          '２０１１／０７／１４
                        mintConectCntAll = mintConectCntAll + 1
                    End If
                End If
            Next mintCnt

            ' The limits for the current type come from frmMain's per-type MinCnt and MaxCnt
            ' fields.
            Select Case Chk(intLoop)

                Case "WC"
                    mintMinCnt = frmMain.mintWC.MinCnt
                    mintMaxCnt = frmMain.mintWC.MaxCnt

                Case "RA"
                    mintMinCnt = frmMain.mintRA.MinCnt
                    mintMaxCnt = frmMain.mintRA.MaxCnt

                Case "SA"
                    mintMinCnt = frmMain.mintSA.MinCnt
                    mintMaxCnt = frmMain.mintSA.MaxCnt

                Case "EA"
                    mintMinCnt = frmMain.mintEA.MinCnt
                    mintMaxCnt = frmMain.mintEA.MaxCnt

                Case "OA"
                    mintMinCnt = frmMain.mintOA.MinCnt
                    mintMaxCnt = frmMain.mintOA.MaxCnt

                Case "BR"
                    mintMinCnt = frmMain.mintBR.MinCnt
                    mintMaxCnt = frmMain.mintBR.MaxCnt

            End Select
            ' A MaxCnt of 0 skips both checks for this type, because the minimum check sits in the
            ' same ElseIf chain. For example, with MaxCnt 2 and three counted SA rows, 3 > 2 shows
            ' the maximum message and the function returns False.
            If mintMaxCnt = 0 Then
            ElseIf mintConectCntAll > mintMaxCnt Then                                           '２００８／５／２１
                mstrHosoku = "本体( " & mstrHinban & " ) の " & Chk(intLoop) & " 最大接続口数は、" & CStr(mintMaxCnt) & " 個です。" & vbCrLf & _
                             "接続口を確認して下さい。" & vbCrLf & _
                             "　未使用欄をチェックして使用しない接続口を決定して下さい。"
                MsgBox(mstrHosoku, MsgBoxStyle.Information, "接続ﾁｪｯｸ")
                Exit Function

            ElseIf mintMinCnt <> 999 AndAlso mintConectCntAll < mintMinCnt Then           'AndAlso：短絡評価もサポートしている  999は制限なし
                mstrHosoku = "本体( " & mstrHinban & " ) の " & Chk(intLoop) & " 最低接続口数は、" & CStr(mintMinCnt) & " 個です。" & vbCrLf & _
                             "未使用とした 接続口を確認して下さい。"

                MsgBox(mstrHosoku, MsgBoxStyle.Information, "未接続ﾁｪｯｸ")
                Exit Function
            End If

        Next intLoop
        chkConect = True

    End Function

    ''' <summary>
    ''' Calls frmMain.SetConectMinMax for the part number, then shows the hood label, part number
    ''' and button only when frmMain.mintFanType is above 0.
    ''' </summary>
    Private Sub SetSetuzokuIni(ByVal strHinban As String)

        frmMain.SetConectMinMax(strHinban)

        If frmMain.mintFanType > 0 Then

            lblHood.Visible = True
            lblHoodHinban.Visible = True
            cmdHood.Visible = True

        Else

            lblHood.Visible = False
            lblHoodHinban.Visible = False
            cmdHood.Visible = False
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Index 0 sets MintKobetu to 1 with area 0 and mintApplyKbn 2. Any other index n sets
    ''' MintKobetu to 0, mintAreaNo to n and mintApplyKbn to n + 50; for example, index 3 gives area
    ''' 3 and mintApplyKbn 53.
    ''' </summary>
    Private Sub cboKobetu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKobetu.SelectedIndexChanged

        Dim i As Short = 0
        If Me.Tag <> "" Then Exit Sub
        If cboKobetu.SelectedIndex = 0 Then
            MintKobetu = 1
            mintAreaNo = 0
            mintApplyKbn = 2
        Else
            MintKobetu = 0
            mintApplyKbn = cboKobetu.SelectedIndex + 50
            mintAreaNo = cboKobetu.SelectedIndex
        End If

        ' A mintKobetu_Cancel value of 1 skips the room list rebuild once, and the flag is reset
        ' to 0 at the end either way.
        If mintKobetu_Cancel = 1 Then
        Else

            ' cboRoom is refilled from lstRoom0 in mode 0, where free text entry stays enabled. In
            ' mode 1 it is refilled from lstRoom1, free text is disabled and the first entry is
            ' preselected.
            cboRoom.Items.Clear()

            If MintKobetu = 0 Then
                For i = 0 To lstRoom0.Items.Count - 1
                    cboRoom.Items.Add(lstRoom0.Items.Item(i).ToString)
                Next
                txtRoom.Enabled = True
            End If

            If MintKobetu = 1 Then
                For i = 0 To lstRoom1.Items.Count - 1
                    cboRoom.Items.Add(lstRoom1.Items.Item(i).ToString)
                Next
                txtRoom.Enabled = False
                If lstRoom1.Items.Count > 0 Then
                    cboRoom.SelectedIndex = 0
                End If

            End If
            ' The same guard as in the floor handler keeps cboFloor unchanged while Room_Set runs.
            ' Afterwards the selection, the text fields and lbl6.Tag are cleared, so no room is
            ' left chosen after the mode changes.
            mintFloorChg = 1
            Room_Set()                                                                                    '１２日追加
            mintFloorChg = 0
            lbl6.Tag = 0
            If MintKobetu = 1 Then cboRoom.SelectedIndex = -1
            cboRoom.Text = ""
            txtRoom.Text = ""
            lbl6.Tag = ""
        End If


        mintKobetu_Cancel = 0
        OK_Button.Focus()

    End Sub

    ''' <summary>
    ''' Warns when the room list is opened in mode 1 but holds no rooms.
    ''' </summary>
    Private Sub cboRoom_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.DropDown

        If MintKobetu = 1 Then                                                               '個別換気
            If cboRoom.Items.Count = 0 Then
                MsgBox("個別換気の部屋がありません。" & vbCrLf & "部屋設定画面で個別換気の部屋を設定してください。", , "部屋一覧")
                OK_Button.Focus()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Draws the selected shape from mcolZukeis centred in picZukei, then labels its 21 connection
    ''' points by face. When intSW is 0 the sizes, points and face counts are copied from the shape.
    ''' Otherwise, for intType 27 or 28, they are taken from the form's fields, with sizes divided
    ''' by the scale in frmMain.lblScalePlanning. The L_W ratio and offsets are saved here and
    ''' restored at the end, so other drawing code does not see the temporary values.
    ''' </summary>
    Private Sub DispImage(ByVal intSW As Short, ByVal intRACnt As Short, ByVal intSACnt As Short, ByVal intEACnt As Short, ByVal intOACnt As Short, ByVal intWCCnt As Short)
        Dim obj As Zukei = Nothing
        Dim objWork As New Zukei
        Dim g1 As Graphics
        Dim OBJECT_HANDLE As Integer
        Dim intCnt As Short
        Dim lngsize As Integer
        Dim sngratio As Single                                                                    'ADD 2007/02/21
        Dim lngorgOffsetX As Integer
        Dim lngorgOffsetY As Integer
        Dim intC_No As Short
        Dim intFaceCnt As Short
        Dim intRA_No As Short
        Dim intSA_No As Short
        Dim intEA_No As Short
        Dim intOA_No As Short
        Dim strSysType As String                                                            '２００９／３／４
        Dim strFaceType As String
        Dim intNo As Short
        Dim mintCntWork As Short

        Dim strFaceD() As String
        Dim strFaceU() As String
        Dim strFaceR() As String
        Dim strFaceL() As String

        sngratio = L_W.Ratio
        lngorgOffsetX = L_W.OffsetX
        lngorgOffsetY = L_W.OffsetY
        ' The new bitmap is assigned before the old one is disposed, so picZukei never shows a
        ' disposed image.
        Dim imgOld As System.Drawing.Image = picZukei.Image
        picZukei.Image = New Bitmap(picZukei.Width, picZukei.Height)                                     '描画先とするImageオブジェクトを作成する
        If imgOld IsNot Nothing Then imgOld.Dispose()
        g1 = Graphics.FromImage(picZukei.Image)                                                        'ImageオブジェクトのGraphicsオブジェクトを作成する        
        ' The device context obtained here is what Zukei.Draw paints into, and it is released
        ' before the Graphics object is disposed.
        OBJECT_HANDLE = g1.GetHdc.ToInt32

        L_W.OffsetX = 0
        L_W.OffsetY = 0

        ' Leaves obj on the first shape whose blnSelect is True.
        For Each obj In mcolZukeis
            If obj.blnSelect = True Then Exit For
        Next

        With objWork

            objWork = New Zukei
            objWork.intType = obj.intType
            If obj.intType = 27 Or obj.intType = 28 Then
                objWork.lngValue1 = 20
                objWork.lngValue2 = 20
                If intSW = 0 Then                                                               '２００９／４／３

                    objWork.lngValue5 = obj.lngValue5                                           '２００９／４／３
                Else
                    objWork.lngValue5 = CDblSafty(CStr(mintSizeW)) / CDblSafty(frmMain.lblScalePlanning.Text)
                End If
                objWork.lngValue6 = 0
                If intSW = 0 Then                                                               '２００９／４／３
                    objWork.lngValue7 = obj.lngValue7                                           '２００９／４／３
                Else
                    objWork.lngValue7 = CDblSafty(CStr(mintSizeD)) / CDblSafty(frmMain.lblScalePlanning.Text)
                End If
                If intSW = 0 Then                                                               '２００９／４／３
                    objWork.lngValue3 = obj.lngValue3                                           '２００９／４／３
                Else
                    objWork.lngValue3 = CDblSafty(CStr(mintBathSizeW)) / CDblSafty(frmMain.lblScalePlanning.Text)
                End If
                If intSW = 0 Then                                                               '２００９／４／３
                    objWork.lngValue4 = obj.lngValue4                                           '２００９／４／３
                Else
                    objWork.lngValue4 = CDblSafty(CStr(mintBathSizeD)) / CDblSafty(frmMain.lblScalePlanning.Text)
                End If

                objWork.sngValue9 = 1
                objWork.strStrings = obj.strStrings
                If intSW = 0 Then                                                               '２００９／４／３
                    objWork.ConPointWork = obj.ConPointWork                                           '２００９／４／３
                Else
                    ' With intSW not 0, the form's own ConPointWork and mintFaceCnt_* values
                    ' replace the shape's.
                    objWork.ConPointWork = ConPointWork
                End If
                If intSW = 0 Then
                    objWork.intFaceCnt_D = obj.intFaceCnt_D                                     '２００８／６／１８
                    objWork.intFaceCnt_L = obj.intFaceCnt_L                                     '２００８／６／１８
                    objWork.intFaceCnt_R = obj.intFaceCnt_R                                     '２００８／６／１８
                    objWork.intFaceCnt_U = obj.intFaceCnt_U                                     '２００８／６／１８
                Else
                    objWork.intFaceCnt_D = mintFaceCnt_D                                     '２００８／６／１８
                    objWork.intFaceCnt_L = mintFaceCnt_L                                     '２００８／６／１８
                    objWork.intFaceCnt_R = mintFaceCnt_R                                     '２００８／６／１８
                    objWork.intFaceCnt_U = mintFaceCnt_U                                     '２００８／６／１８

                End If

                ' lngsize is the larger of the two sizes. The earlier width-based scale is
                ' overwritten, and the final scale is 32 / lngsize * 2 * 0.95. For example, sizes
                ' 64 and 40 give lngsize 64, which yields a scale of 0.95 and lngValue1 = 32 *
                ' 0.95.
                If objWork.lngValue5 > objWork.lngValue7 Then
                    lngsize = objWork.lngValue5
                Else
                    lngsize = objWork.lngValue7
                End If

                objWork.sngValue9 = picZukei.Width / lngsize
                objWork.sngValue9 = 32 / lngsize * 2
                objWork.sngValue9 = objWork.sngValue9 * 0.95 'ADD 2006/10/24()
                objWork.lngValue1 = objWork.lngValue5 / 2 * objWork.sngValue9
                objWork.lngValue2 = objWork.lngValue7 / 2 * objWork.sngValue9
            Else
                objWork.lngValue1 = 20
                objWork.lngValue2 = 20
                objWork.lngValue5 = obj.lngValue5
                objWork.lngValue6 = 90
                objWork.lngValue7 = obj.lngValue7
                objWork.sngValue9 = 1
                objWork.strStrings = obj.strStrings
                '2008/11/10   add
                objWork.ConPointWork = obj.ConPointWork
                objWork.intFaceCnt_D = obj.intFaceCnt_D                                     '２００８／６／１８
                objWork.intFaceCnt_L = obj.intFaceCnt_L                                     '２００８／６／１８
                objWork.intFaceCnt_R = obj.intFaceCnt_R                                     '２００８／６／１８
                objWork.intFaceCnt_U = obj.intFaceCnt_U

                ' When the shape string has more than 10 comma-separated fields, field index 10 is
                ' replaced with mintShapeType and the string is rejoined without a trailing comma.
                ' For example, a 12-field string keeps fields 0 to 9 and 11 and gets the new value
                ' in field 10.
                If intSW = 1 Then                                                        '２００９／３／４
                    Dim arrStrings() As String = {}

                    intCnt = SplitStringByDelimiter(objWork.strStrings, arrStrings, ",")
                    If intCnt > 10 Then
                        arrStrings(10) = CStr(mintShapeType)
                        objWork.strStrings = ""
                        For intNo = 0 To intCnt - 1
                            objWork.strStrings &= arrStrings(intNo)
                            If intNo = intCnt - 1 Then
                            Else
                                objWork.strStrings &= ","
                            End If
                        Next
                    End If
                End If

                ' The scale is picZukei.Width / (2 * lngValue5), so lngValue1 becomes half the
                ' picture width. For example, width 200 and lngValue5 50 give a scale of 2 and
                ' lngValue1 100.
                lngsize = objWork.lngValue5 * 2
                objWork.sngValue9 = picZukei.Width / lngsize
                objWork.lngValue1 = (objWork.lngValue5 * 2 / 2) * objWork.sngValue9

            End If
        End With

        obj = Nothing
        ' Temporary drawing settings for the preview. Both centre coordinates use picZukei.Width /
        ' 2, replacing the values worked out above.
        L_W.Ratio = 0.8                                                                             '2006/01/12追加
        L_W.OffsetX = -5
        L_W.OffsetY = -5
        objWork.lngValue1 = picZukei.Width / 2
        objWork.lngValue2 = picZukei.Width / 2
        objWork.Draw(OBJECT_HANDLE)                                                                      '描画
        g1.ReleaseHdc()
        g1.Dispose()
        picZukei.Invalidate()

        intRA_No = 0
        intSA_No = 0
        intEA_No = 0
        intOA_No = 0
        intC_No = 0

        ' Each face array has 11 slots indexed by the digit in the point's Face code. An "R" face
        ' with digit 0 is stored in strFaceD(10) instead of strFaceR(0).
        strFaceU = {"", "", "", "", "", "", "", "", "", "", ""}
        strFaceD = {"", "", "", "", "", "", "", "", "", "", ""}
        strFaceR = {"", "", "", "", "", "", "", "", "", "", ""}
        strFaceL = {"", "", "", "", "", "", "", "", "", "", ""}
        ' Numbers each type only when its count is above 1, in the order the points appear. For
        ' example, intRACnt 2 labels the RA points "RA1" and "RA2", while a count of 1 leaves a
        ' plain "RA".
        For mintCntWork = 0 To 20
            strSysType = objWork.ConPointWork(mintCntWork).Syu
            If strSysType = "RA" Then
                If intRACnt > 1 Then
                    intRA_No = intRA_No + 1
                    strSysType = strSysType & intRA_No
                End If
            End If
            If strSysType = "SA" Then
                If intSACnt > 1 Then
                    intSA_No = intSA_No + 1
                    strSysType = strSysType & intSA_No
                End If
            End If

            If strSysType = "WC" Then
                If intWCCnt > 1 Then
                    intC_No = intC_No + 1
                    strSysType = strSysType & intC_No
                End If
            End If
            If strSysType = "EA" Then
                If intEACnt > 1 Then
                    intEA_No = intEA_No + 1
                    strSysType = strSysType & intEA_No
                End If
            End If
            If strSysType = "OA" Then
                If intOACnt > 1 Then
                    intOA_No = intOA_No + 1
                    strSysType = strSysType & intOA_No
                End If
            End If
            ' Face codes are read as a side letter from the first byte and a slot number from the
            ' second byte, so "U3" places the label in strFaceU(3).
            intFaceCnt = CIntSafty(AnsiMidB(objWork.ConPointWork(mintCntWork).Face, 2, 1))
            strFaceType = AnsiLeftB(objWork.ConPointWork(mintCntWork).Face, 1)
            Select Case strFaceType
                Case "R"
                    If intFaceCnt = 0 Then
                        strFaceD(10) = strSysType
                    Else
                        strFaceR(intFaceCnt) = strSysType
                    End If
                Case "U"
                    strFaceU(intFaceCnt) = strSysType
                Case "L"
                    strFaceL(intFaceCnt) = strSysType
                Case "D"
                    strFaceD(intFaceCnt) = strSysType
            End Select

        Next mintCntWork
        objWork = Nothing

        ' Restores the L_W values saved on entry.
        L_W.Ratio = sngratio
        L_W.OffsetX = lngorgOffsetX
        L_W.OffsetY = lngorgOffsetY
    End Sub

#Region "風量"

#Region "接続口情報グリッドにチェック"

    ''' <summary>
    ''' Only edits in column 5 are handled. intMode becomes 1 when frmMain.mintFanType is positive
    ''' and either gIni.intEcoMode is 1 or MintKikiType is 9.
    ''' </summary>
    Private Sub flexSetuzoku_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexSetuzoku.AfterEdit
        Dim intMode As Short                                                                    '２００８／１０／１６

        If e.Col = 5 Then
            If frmMain.mintFanType > 0 Then
                intMode = 0
                If gIni.intEcoMode = 1 Then
                    intMode = 1
                Else
                    If MintKikiType = 9 Then
                        intMode = 1
                    End If
                End If

                If intMode = 1 Then

                End If
            End If
        End If

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Cuts the part number down to its first two hyphen-separated segments when the last hyphen is
    ''' past index 3; for example, "ABCD-12-34" becomes "ABCD-12". That prefix is then matched
    ''' against MstHinS1 with LIKE, with single quotes doubled so they stay inside the SQL literal.
    ''' </summary>
    Private Sub GetHood(ByRef strHinban As String)
        Dim mstrHinbanMain As String
        Dim strHinbanh As String = ""
        Dim strArr() As String = {}
        mstrHinbanMain = strHinban

        If mstrHinbanMain.LastIndexOf("-") > 3 Then
            strArr = mstrHinbanMain.Split("-")
            mstrHinbanMain = strArr(0) & "-" & strArr(1)
        End If

        gcmdMst.CommandText = "select * from MstHinS1 WHERE Hinban LIKE '" & mstrHinbanMain.Replace("'", "''") & "%'"
        gdbRD = gcmdMst.ExecuteReader()

        ' An empty result jumps to the label, so the reader is closed on both paths.
        If gdbRD.HasRows = False Then
            GoTo gdbRD_End
        End If
        Do While gdbRD.Read()

        Loop
gdbRD_End:
        gdbRD.Close()

    End Sub

    ''' <summary>
    ''' Opens frmHood with the current hood part number in flexHinban.Tag. frmHood is disposed on
    ''' every path after ShowDialog. Nothing changes when the dialog is cancelled or the same part
    ''' number comes back; otherwise the label is updated and the notch and non-duct airflow are
    ''' recalculated for the main part with zero material dimensions and a count of 1.
    ''' </summary>
    Private Sub cmdHood_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHood.Click
        Dim mstrHinbanH As String = ""
        Dim MintGamen_Zumen As Short
        Dim strHinban As String
        Dim sngZaisitu_H As Single
        Dim sngZaisitu_W As Single
        Dim sngZaisitu_D As Single
        mstrHinbanH = lblHoodHinban.Text

        frmPropD.mstrHinban = mstrHinban

        frmHood.flexHinban.Tag = Trim(lblHoodHinban.Text)

        frmHood.MintYuatuBuzaiFlg = 0
        MintGamen_Zumen = frmHood.ShowDialog()
        If MintGamen_Zumen = vbCancel Then
            frmHood.Dispose()
            Exit Sub
        End If
        If frmHood.MstrHinbanH = mstrHinbanH Then
            frmHood.Dispose()
            Exit Sub
        End If

        lblHoodHinban.Text = frmHood.MstrHinbanH
        frmHood.Dispose()

        sngZaisitu_H = 0 : sngZaisitu_D = 0 : sngZaisitu_W = 0
        strHinban = lblHoodHinban.Text
        Dim strHinbanH As String = ""
        Dim intSyubetuSW As Short = 1
        Dim intKaisu As Short

        intKaisu = 1

        Call GetNotch_Calc_Setting(mstrHinban, 0, intSyubetuSW)
        gintHinbanSw = 0
        GetNonDuctQ(mstrHinban, lblHoodHinban.Text, sngZaisitu_D, sngZaisitu_H, sngZaisitu_W, intKaisu, intSyubetuSW, strHinbanH)

    End Sub

    ''' <summary>
    ''' Items have the form "floor room…", split on spaces. The first token is the floor, and the
    ''' rest are rejoined with single spaces as the room name, so "2F Bed Room" gives floor "2F" and
    ''' room "Bed Room". An empty or one-word item has upper bound 0; in mode 0 at index 0 it
    ''' unlocks free entry of a room name, and in any case the handler returns early.
    ''' </summary>
    Private Sub cboRoom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRoom.SelectedIndexChanged
        Dim strRoom As String = ""
        Dim intCnt As Short = 0
        Dim arr() As String = {}
        Dim intRIndex As Short

        If cboRoom.SelectedIndex = -1 Then
            strRoom = ""
        Else
            strRoom = cboRoom.Items(cboRoom.SelectedIndex)
        End If
        intRIndex = cboRoom.SelectedIndex
        arr = strRoom.Split(" ")

        If arr.GetUpperBound(0) < 1 Then

            If MintKobetu = 0 And intRIndex = 0 Then '＋ 
                lbl6.Tag = 0
                cboFloor.Enabled = True
                txtRoom.Enabled = True
                cboRoom.DropDownStyle = ComboBoxStyle.DropDown
            End If
            Exit Sub
        End If

        Dim strFloor As String = ""
        For intCnt = 1 To arr.Length - 1
            If intCnt > 1 Then strFloor = strFloor & " "
            strFloor = strFloor & arr(intCnt)
        Next intCnt
        txtRoom.Text = strFloor

        cmdRoom.Tag = strFloor

        ' The room ID is taken from lstRoomIDNew at the same index as the combo. If that lookup
        ' raises an error, lbl6.Tag falls back to 0.
        On Error Resume Next

        If MintKobetu = 0 Then
            lbl6.Tag = lstRoomIDNew.Items(intRIndex)
        Else                                                                                '個別換気
            lbl6.Tag = lstRoomIDNew.Items(intRIndex)
        End If
        If Err.Number <> 0 Then lbl6.Tag = 0


        On Error GoTo 0

        cboRoom.DropDownStyle = ComboBoxStyle.DropDownList

        ' During Room_Set the floor combo is left alone; otherwise the floor taken from the item
        ' is written back into cboFloor.
        If mintFloorChg = 1 Then Exit Sub

        cboFloor.Text = arr(0)


        txtRoom.Enabled = False
    End Sub

    ''' <summary>
    ''' In mode 0 with nothing selected or the first entry selected, the typed text replaces item 0
    ''' and is copied to txtRoom. sender.text is resolved late-bound under Option Strict Off.
    ''' </summary>
    Private Sub cboRoom_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRoom.Validated
        Dim intRIndex As Short = 0                                                                   '２００９／１／２９
        intRIndex = cboRoom.SelectedIndex
        If cboRoom.Items.Count = 0 Then Exit Sub
        If MintKobetu = 0 And intRIndex <= 0 Then                                                    '２００９／１／２９
            cboRoom.Items.Item(0) = sender.text
            txtRoom.Text = sender.text
        End If

    End Sub
End Class
