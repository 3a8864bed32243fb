' Draws a preview of the selected shape into picZukei and fills four labels with the names of its
' connection points. The data comes either from the stored shape or from the values currently
' entered on this form. DispImage copies the first selected Zukei from mcolZukeis into a new Zukei
' and overrides sizes, panel values, point kinds and faces from form fields and option states. It
' then scales the shape, draws it through a device context and builds the label text, with the
' shared L_W ratio and offsets changed during drawing and restored at the end. The two event
' handlers count connection kinds in flexSetuzoku from row 2 on and pass those counts to
' DispImage, which numbers a kind only when its count is above one.
Option Strict Off
Option Explicit On

Partial Public Class frmPropD
	Inherits System.Windows.Forms.Form
    '品番

    '奥行き
	'幅
    '設定点情報

    ''' <summary>
    ''' 形状イメージ表示
    ''' </summary>
    ''' <param name="intSW">0=データより表示 1=設定画面上のデータより表示</param>
    Private Sub DispImage(ByVal intSW As Short, ByVal intRACnt As Short, ByVal intSACnt As Short, ByVal intEACnt As Short, ByVal intOACnt As Short, ByVal intWCCnt As Short)

        ' OldZukei ends up as the first Zukei in mcolZukeis whose blnSelect is set and is only
        ' read. NewZukei is the copy that gets modified and drawn, so sizes and strings are
        ' written only on NewZukei.
        Dim OldZukei As Zukei = Nothing    '変更前の図形データ
        Dim NewZukei As Zukei = New Zukei    '変更後の図形データ
		Dim intScrOX As Integer '変換前の原点
		Dim intScrOY As Integer '変換前の原点
		Dim hDC As Integer
		Dim g As System.Drawing.Graphics
		Dim Ratio As Single
        ' Although it is named like a Double, dblRatio is an Integer, so the reference dimension
        ' and anything added to it are rounded to whole numbers before the scale is computed.
        Dim dblRatio As Integer

		' The current L_W scale and offsets are saved here and written back at the end of the
		' method, after the temporary values used for this preview.
		Ratio = L_W.Ratio
		intScrOX = L_W.OffsetX
		intScrOY = L_W.OffsetY

		' A new blank bitmap the size of the picture box is assigned before the previous image is
		' disposed, so the control does not keep a disposed image and repeated calls do not pile
		' up bitmaps.
		Dim oldImage As System.Drawing.Image = picZukei.Image
		picZukei.Image = New System.Drawing.Bitmap(picZukei.Width, picZukei.Height)
		If Not oldImage Is Nothing Then
			oldImage.Dispose()
		End If

        ' Drawing goes through a GDI device handle taken from the bitmap's Graphics. GetHdc locks
        ' that Graphics, so no Graphics drawing may happen until ReleaseHdc further down.
        g = System.Drawing.Graphics.FromImage(picZukei.Image)
        hDC = g.GetHdc.ToInt32

        ' Offsets are zeroed while the shape values are worked out, and they are set again just
        ' before Draw.
        L_W.OffsetX = 0
        L_W.OffsetY = 0

        For Each OldZukei In mcolZukeis
            If OldZukei.blnSelect Then
                Exit For
            End If
        Next OldZukei

        NewZukei = New Zukei

        NewZukei.intType = OldZukei.intType

        ' Types 27 and 28 take sizes, panel values, points and face counts either from the stored
        ' shape (intSW = 0) or from form fields (intSW = 1). Every other type starts from the
        ' stored values.
        If OldZukei.intType = 27 Or OldZukei.intType = 28 Then

            '基点位置
            NewZukei.lngValue1 = 20
            NewZukei.lngValue2 = 20

            '幅,奥行き
            If intSW = 0 Then
                NewZukei.lngValue5 = OldZukei.lngValue5
            Else
                ' Form sizes are turned into drawing units by dividing by the planning scale shown
                ' in frmMain.lblScalePlanning. For example, a width of 300 with a scale label of
                ' 10 gives 30.
                NewZukei.lngValue5 = CDblSafty(mintSizeW) / CDblSafty(frmMain.lblScalePlanning.Text)
            End If
            NewZukei.lngValue6 = 0
            If intSW = 0 Then
                NewZukei.lngValue7 = OldZukei.lngValue7
            Else
                NewZukei.lngValue7 = CDblSafty(mintSizeD) / CDblSafty(frmMain.lblScalePlanning.Text)
            End If

            '埋込掛け明け
            If intSW = 0 Then
                ' lngValue8 is copied only when it is positive, otherwise NewZukei keeps its
                ' default. Values 3 and 4 are copied in both cases.
                If OldZukei.lngValue8 > 0 Then
                    NewZukei.lngValue3 = OldZukei.lngValue3
                    NewZukei.lngValue4 = OldZukei.lngValue4
                    NewZukei.lngValue8 = OldZukei.lngValue8
                Else
                    NewZukei.lngValue3 = OldZukei.lngValue3
                    NewZukei.lngValue4 = OldZukei.lngValue4
                End If
            Else
                ' When mintTen_BM is above zero, values 3 and 4 come from mintTen_Interval and
                ' mintTen_Size and value 8 takes mintTen_BM. Otherwise values 3 and 4 hold the
                ' bath width and depth and value 8 keeps its default.
                If mintTen_BM > 0 Then
                    NewZukei.lngValue3 = CDblSafty(mintTen_Interval) / CDblSafty(frmMain.lblScalePlanning.Text)
                    NewZukei.lngValue4 = CDblSafty(mintTen_Size) / CDblSafty(frmMain.lblScalePlanning.Text)
                    NewZukei.lngValue8 = mintTen_BM
                Else
                    NewZukei.lngValue3 = CDblSafty(mintBathSizeW) / CDblSafty(frmMain.lblScalePlanning.Text)
                    NewZukei.lngValue4 = CDblSafty(mintBathSizeD) / CDblSafty(frmMain.lblScalePlanning.Text)
                End If
            End If

            NewZukei.sngValue9 = 1.0#

            '看板ON/OFFコマンド
            NewZukei.strStrings = OldZukei.strStrings

            '設定点構造体(データより表示)
            If intSW = 0 Then
                ' With intSW = 1 the points come from the form-level ConPointWork, the same array
                ' the rotation handler checks when choosing intSW.
                NewZukei.ConPointWork = OldZukei.ConPointWork
            Else
                NewZukei.ConPointWork = ConPointWork
            End If

            '面数(データより表示)
            If intSW = 0 Then
                NewZukei.intFaceCnt_D = OldZukei.intFaceCnt_D
                NewZukei.intFaceCnt_L = OldZukei.intFaceCnt_L
                NewZukei.intFaceCnt_R = OldZukei.intFaceCnt_R
                NewZukei.intFaceCnt_U = OldZukei.intFaceCnt_U
                NewZukei.intFaceCnt_C = OldZukei.intFaceCnt_C
            Else        '(設定画面上のデータより表示)
                NewZukei.intFaceCnt_D = mintFaceCnt_D
                NewZukei.intFaceCnt_L = mintFaceCnt_L
                NewZukei.intFaceCnt_R = mintFaceCnt_R
                NewZukei.intFaceCnt_U = mintFaceCnt_U
                NewZukei.intFaceCnt_C = mintFaceCnt_C
            End If

            '尺度設定用基準寸法
            If NewZukei.lngValue5 > NewZukei.lngValue7 Then
                ' The reference dimension starts as the larger of width (lngValue5) and depth
                ' (lngValue7).
                dblRatio = NewZukei.lngValue5
            Else
                dblRatio = NewZukei.lngValue7
            End If
            ' For lngValue8 from 1 to 99, values 3 and 4 are added to the width for codes 1, 2,
            ' 10, 11, 20 and 21, or to the depth for 3, 4, 30, 31, 40 and 41. The larger side then
            ' becomes the reference. For example, width 60, depth 40, values 10 and 15 and code 2
            ' give 85 against 40, so dblRatio is 85.
            If NewZukei.lngValue8 > 0 And NewZukei.lngValue8 < 100 Then
                Dim dblSize1 As Short
                Dim dblSize2 As Short

                dblSize1 = 0
                dblSize2 = 0
                Select Case NewZukei.lngValue8
                    Case 1, 2, 10, 11, 20, 21
                        dblSize1 = NewZukei.lngValue5 + NewZukei.lngValue3 + NewZukei.lngValue4
                        dblSize2 = NewZukei.lngValue7
                    Case 3, 4, 30, 31, 40, 41
                        dblSize1 = NewZukei.lngValue5
                        dblSize2 = NewZukei.lngValue7 + NewZukei.lngValue3 + NewZukei.lngValue4
                End Select
                If dblSize1 > dblSize2 Then
                    dblRatio = dblSize1
                Else
                    dblRatio = dblSize2
                End If
            End If

            'Shapeデータに品番を設定
            Dim strstrings() As String
            Dim intCnt2 As Short
            Dim i As Short
            ReDim strstrings(-1)
            ' The string is split on commas, field 7 is replaced with mstrHinban, and the fields
            ' are joined again with commas. Strings with eight fields or fewer are left unchanged.
            intCnt2 = basCommon.SplitStringByDelimiter(NewZukei.strStrings, strstrings, ",")
            If intCnt2 > 7 Then

                strstrings(7) = mstrHinban
                'Shapeデータ再作成
                NewZukei.strStrings = ""
                For i = 0 To intCnt2 - 1
                    NewZukei.strStrings = NewZukei.strStrings & strstrings(i)
                    If i = intCnt2 - 1 Then
                    Else
                        NewZukei.strStrings = NewZukei.strStrings & ","
                    End If
                Next

            End If

            '図面上の最大寸法
            If basKikiFlg_N.IsKityou_Ten_New(basSetData.GetKikiFlg_N(mstrHinban)) = 1 Then
                ' When IsKityou_Ten_New returns 1 for the item flags, half the width is added to
                ' the reference, which makes the scale computed next smaller.
                dblRatio = dblRatio + NewZukei.lngValue5 / 2
            End If

            NewZukei.sngValue9 = picZukei.Width / dblRatio
            ' The scale that takes effect is 64 divided by the reference, reduced by 5 percent.
            ' With dblRatio 85 that is 64 / 85 * 0.95, about 0.715.
            NewZukei.sngValue9 = 32 / dblRatio * 2
            NewZukei.sngValue9 = NewZukei.sngValue9 * 0.95

            NewZukei.lngValue1 = NewZukei.lngValue5 / 2 * NewZukei.sngValue9
            NewZukei.lngValue2 = NewZukei.lngValue7 / 2 * NewZukei.sngValue9


            If grpInOut.Visible Then
                Dim intRoop As Short

                ' Points 0 to 19 are remapped to the selected direction. Suction (optInOut_1)
                ' turns EA into OA and RA into SA, and discharge (optInOut_0) turns OA into EA and
                ' SA into RA, so the preview matches the grid the option handler has just
                ' rewritten.
                For intRoop = 0 To 19
                    '2010/01/06 仕様書Ａ−３ Ver.UP
                    If optInOut_1.Checked Then          '吸込を選択している場合
                        If NewZukei.ConPointWork(intRoop).Syu = "EA" Then
                            NewZukei.ConPointWork(intRoop).Syu = "OA"
                        End If
                        If NewZukei.ConPointWork(intRoop).Syu = "RA" Then
                            NewZukei.ConPointWork(intRoop).Syu = "SA"
                        End If
                    End If

                    '2010/01/14 仕様書Ａ−３ Ver.UP
                    If optInOut_0.Checked Then          '吐出を選択している場合
                        If NewZukei.ConPointWork(intRoop).Syu = "OA" Then
                            NewZukei.ConPointWork(intRoop).Syu = "EA"
                        End If
                        If NewZukei.ConPointWork(intRoop).Syu = "SA" Then
                            NewZukei.ConPointWork(intRoop).Syu = "RA"
                        End If
                    End If
                Next

            End If

            '2010/01/14 仕様書Ａ−３ Ver.UP
            If grpBathRotation.Visible Then
                Dim intRoop As Short
                Dim intTargetCnt As Short
                ' intTargetCnt becomes 1 when the first letter of point 0's face disagrees with
                ' the checkbox: checked with a face starting with D, or unchecked with a face
                ' starting with U.
                intTargetCnt = 0

                'フード付の場合上を基点にすると表示位置が下になるため表示位置の調整をする必要がある
                If chkBathRotation.Checked Then
                    '表示位置が下の場合処理をする
                    If NewZukei.ConPointWork(0).Face.Substring(0, 1) = "D" Then
                        intTargetCnt = 1
                    End If
                Else
                    '表示位置が上の場合処理をする
                    If NewZukei.ConPointWork(0).Face.Substring(0, 1) = "U" Then
                        intTargetCnt = 1
                    End If
                End If

                ' Only two-character faces such as U1 or D2 are flipped: U and D are swapped and
                ' the slot digit is kept. Both checkbox states perform the same swap, and R, L and
                ' C faces are left alone.
                If intTargetCnt = 1 Then
                    '上下が逆になるため面は上下反転する
                    For intRoop = 0 To 19
                        If NewZukei.ConPointWork(intRoop).Face.Length = 2 Then
                            If chkBathRotation.Checked Then
                                If NewZukei.ConPointWork(intRoop).Face.Substring(0, 1) = "U" Then
                                    NewZukei.ConPointWork(intRoop).Face = "D" & NewZukei.ConPointWork(intRoop).Face.Substring(1, 1)
                                ElseIf NewZukei.ConPointWork(intRoop).Face.Substring(0, 1) = "D" Then
                                    NewZukei.ConPointWork(intRoop).Face = "U" & NewZukei.ConPointWork(intRoop).Face.Substring(1, 1)
                                End If
                            End If
                            If Not chkBathRotation.Checked Then
                                If NewZukei.ConPointWork(intRoop).Face.Substring(0, 1) = "U" Then
                                    NewZukei.ConPointWork(intRoop).Face = "D" & NewZukei.ConPointWork(intRoop).Face.Substring(1, 1)
                                ElseIf NewZukei.ConPointWork(intRoop).Face.Substring(0, 1) = "D" Then
                                    NewZukei.ConPointWork(intRoop).Face = "U" & NewZukei.ConPointWork(intRoop).Face.Substring(1, 1)
                                End If
                            End If
                        End If
                    Next
                End If

                '面数を再度取得する
                NewZukei.intFaceCnt_R = 0
                NewZukei.intFaceCnt_L = 0
                NewZukei.intFaceCnt_D = 0
                NewZukei.intFaceCnt_U = 0
                NewZukei.intFaceCnt_C = 0

                ' Counts are rebuilt from the first letter of points 0 to 19 after any flip, so
                ' the centre count used for the offset and the labels matches the rotated faces.
                ' Blank faces are not counted.
                For intRoop = 0 To 19
                    If Not Trim(NewZukei.ConPointWork(intRoop).Face) = "" Then
                        Select Case AnsiLeftB(NewZukei.ConPointWork(intRoop).Face, 1)
                            Case "R"
                                NewZukei.intFaceCnt_R = NewZukei.intFaceCnt_R + 1
                            Case "L"
                                NewZukei.intFaceCnt_L = NewZukei.intFaceCnt_L + 1
                            Case "D"
                                NewZukei.intFaceCnt_D = NewZukei.intFaceCnt_D + 1
                            Case "U"
                                NewZukei.intFaceCnt_U = NewZukei.intFaceCnt_U + 1
                            Case "C"
                                NewZukei.intFaceCnt_C = NewZukei.intFaceCnt_C + 1
                        End Select
                    End If
                Next
            End If
        Else
            '基点位置
            NewZukei.lngValue1 = 20
            NewZukei.lngValue2 = 20

            '幅,奥行き
            NewZukei.lngValue5 = OldZukei.lngValue5
            ' Shapes other than 27 and 28 are drawn with lngValue6 at 90, where types 27 and 28
            ' use 0.
            NewZukei.lngValue6 = 90
            NewZukei.lngValue7 = OldZukei.lngValue7

            NewZukei.sngValue9 = 1.0#

            '看板ON/OFFコマンド
            NewZukei.strStrings = OldZukei.strStrings
            '設定点構造体
            NewZukei.ConPointWork = OldZukei.ConPointWork

            '面数
            NewZukei.intFaceCnt_D = OldZukei.intFaceCnt_D
            NewZukei.intFaceCnt_L = OldZukei.intFaceCnt_L
            NewZukei.intFaceCnt_R = OldZukei.intFaceCnt_R
            NewZukei.intFaceCnt_U = OldZukei.intFaceCnt_U
            NewZukei.intFaceCnt_C = OldZukei.intFaceCnt_C

            If intSW = 1 Then
                Dim strstrings() As String
                Dim intCnt2 As Short
                Dim i As Short
                '看板ON/OFFコマンド
                ReDim strstrings(-1)
                ' With intSW = 1, field 10 of the comma string is replaced with mintShapeType and
                ' the string is joined again. Strings with eleven fields or fewer are unchanged.
                intCnt2 = basCommon.SplitStringByDelimiter(NewZukei.strStrings, strstrings, ",")
                If intCnt2 > 10 Then

                    strstrings(10) = CStr(mintShapeType)
                    'Shapeデータ再作成
                    NewZukei.strStrings = ""
                    For i = 0 To intCnt2 - 1
                        NewZukei.strStrings = NewZukei.strStrings & strstrings(i)
                        If i = intCnt2 - 1 Then
                        Else
                            NewZukei.strStrings = NewZukei.strStrings & ","
                        End If
                    Next

                End If
            End If

            ' The reference here is twice the width and the scale is the picture width divided by
            ' it. For example, width 50 in a 100-pixel picture gives 100 and a scale of 1.0, so
            ' lngValue1 works out to half the picture width.
            dblRatio = NewZukei.lngValue5 * 2
            NewZukei.sngValue9 = picZukei.Width / dblRatio
            NewZukei.lngValue1 = NewZukei.lngValue5 * 2 / 2 * NewZukei.sngValue9


            Dim intInOut As Short
            ' For type 61, point 0 is forced onto the left face and its kind comes from GetInOut
            ' on the item flags: 1 gives OA, 2 gives EA, and other values keep the stored kind.
            ' The left count is then set to 1.
            If OldZukei.intType = 61 Then
                intInOut = basKikiFlg_N.GetInOut(basSetData.GetKikiFlg_N(mstrHinban))
                NewZukei.ConPointWork(0).Face = "L"
                Select Case intInOut
                    Case 1
                        NewZukei.ConPointWork(0).Syu = "OA"
                    Case 2
                        NewZukei.ConPointWork(0).Syu = "EA"
                End Select

                NewZukei.intFaceCnt_L = 1
            End If
        End If

		OldZukei = Nothing

        ' These are temporary L_W values for the preview: ratio 0.8 and offset -5 on both axes.
        ' The base point is centred using the picture width for both coordinates, and x is moved
        ' by 10 when any point is on the centre face.
        L_W.Ratio = 0.8
        L_W.OffsetX = -5
        L_W.OffsetY = -5
        NewZukei.lngValue1 = picZukei.Width / 2
        NewZukei.lngValue2 = picZukei.Width / 2
        If NewZukei.intFaceCnt_C > 0 Then
            NewZukei.lngValue1 = NewZukei.lngValue1 + 10
        End If
        ' Draw renders into the bitmap through hDC. The handle is released and the Graphics
        ' disposed before Invalidate, so the picture box repaints with the finished image.
        NewZukei.Draw(hDC)
        g.ReleaseHdc()
        g.Dispose()
        picZukei.Invalidate()

        Dim intCnt As Short
        Dim intOA As Short = 0
        Dim intEA As Short = 0
        Dim intRA As Short = 0
        Dim intSA As Short = 0
        Dim intWC As Short = 0

        Dim strFace As String
        Dim intFaceCnt As Short
        ' Each side has 11 slots indexed by the digit after the face letter. Slot 10 of Point_D
        ' also receives R points whose digit is 0.
        Dim Point_U() As String = {"", "", "", "", "", "", "", "", "", "", ""}
        Dim Point_D() As String = {"", "", "", "", "", "", "", "", "", "", ""}
        Dim Point_R() As String = {"", "", "", "", "", "", "", "", "", "", ""}
        Dim Point_L() As String = {"", "", "", "", "", "", "", "", "", "", ""}
        Dim Point_C() As String = {"", "", "", "", "", "", "", "", "", "", ""}
        Dim strMsg1 As String
        Dim strMsg2 As String
        Dim strMsg3 As String

        ' Labels are cleared first because the loops below build their text by adding to the
        ' current value.
        lbl_U.Text = ""
        lbl_D.Text = ""
        lbl_R.Text = ""
        lbl_L.Text = ""

        '2010/03/02 仕様書Ａ−３  Ver.UP
        Dim intZia As Short
        ' When intZia is 1, OA points are shown as RA in the labels.
        intZia = basKikiFlg_N.IsZiaTen(basSetData.GetKikiFlg_N(mstrHinban))

        ' A kind is numbered in point order only when the caller's count for it is above one. For
        ' example, two EA points give EA1 and EA2, while a single EA stays EA.
        For intCnt = 0 To 20

            strFace = NewZukei.ConPointWork(intCnt).Syu

            '2010/01/27 仕様書Ａ−３  Ver.UP
            If strFace = "RA" Then
                If intRACnt > 1 Then
                    intRA = intRA + 1
                    strFace = strFace & CStr(intRA)
                End If
            End If
            If strFace = "SA" Then
                If intSACnt > 1 Then
                    intSA = intSA + 1
                    strFace = strFace & CStr(intSA)
                End If
            End If
            If strFace = "WC" Then
                If intWCCnt > 1 Then
                    intWC = intWC + 1
                    strFace = strFace & CStr(intWC)
                End If
            End If
            '2010/01/14 仕様書Ａ−３ Ver.UP
            If strFace = "EA" Then
                If intEACnt > 1 Then
                    intEA = intEA + 1
                    strFace = strFace & CStr(intEA)
                End If
            End If
            If strFace = "OA" Then
                '2010/02/15 製図データ不備 No6,7
                If intZia = 1 Then
                    ' A renamed OA keeps the OA numbering, so with intZia = 1 and intOACnt = 2 the
                    ' labels read RA1 and RA2.
                    strFace = "RA"
                End If

                If intOACnt > 1 Then
                    intOA = intOA + 1
                    strFace = strFace & CStr(intOA)
                End If
            End If

            ' The slot comes from the byte after the face letter, and the letter picks the side,
            ' so D3 goes to Point_D(3). An R point in slot 0 goes to the last bottom slot and
            ' shows at the end of the bottom label.
            intFaceCnt = CIntSafty(AnsiMidB(NewZukei.ConPointWork(intCnt).Face, 2, 1))            '面数
            Select Case AnsiLeftB(NewZukei.ConPointWork(intCnt).Face, 1)
                Case "R"
                    If intFaceCnt = 0 Then
                        Point_D(10) = strFace
                    Else
                        Point_R(intFaceCnt) = strFace
                    End If

                Case "U"
                    Point_U(intFaceCnt) = strFace

                Case "L"
                    Point_L(intFaceCnt) = strFace

                Case "D"
                    Point_D(intFaceCnt) = strFace

                Case "C"
                    Point_C(intFaceCnt) = strFace


            End Select
        Next intCnt

        ' Right and top labels are built by prepending, so the highest slot comes first:
        ' Point_R(1) SA and Point_R(2) EA give "EA  SA". Left and bottom labels are appended in
        ' slot order.
        For intCnt = 0 To 10
            If Not Point_R(intCnt) = "" Then
                lbl_R.Text = Point_R(intCnt) & "  " & lbl_R.Text
            End If
        Next intCnt
        For intCnt = 0 To 10
            If Not Point_U(intCnt) = "" Then
                lbl_U.Text = Point_U(intCnt) & "  " & lbl_U.Text
            End If
        Next intCnt
        For intCnt = 0 To 10
            If Not Point_L(intCnt) = "" Then
                lbl_L.Text = lbl_L.Text & Point_L(intCnt) & " "
            End If
        Next intCnt
        For intCnt = 0 To 10
            If Not Point_D(intCnt) = "" Then
                lbl_D.Text = lbl_D.Text & Point_D(intCnt) & " "
            End If
        Next intCnt

        strMsg1 = ""
        strMsg2 = ""
        strMsg3 = ""


        ' Center slots 1-9 form three rows of three, written right to left. Empty slots add four
        ' spaces so columns stay aligned. All three rows are appended only when center points exist.
        For intCnt = 3 To 1 Step -1
            If Not Point_C(intCnt) = "" Then
                strMsg1 = strMsg1 & " " & Point_C(intCnt)
            Else
                strMsg1 = strMsg1 & "    "
            End If
        Next

        If NewZukei.intFaceCnt_C > 0 And Not strMsg1 = "" Then
            ' A line break goes in only when the bottom label already has text, so the first
            ' centre row opens the label when there are no bottom points.
            If Not lbl_D.Text = "" Then
                lbl_D.Text = lbl_D.Text & vbCrLf
            End If
            lbl_D.Text = lbl_D.Text & strMsg1
        End If

        '２行目の設定
        For intCnt = 6 To 4 Step -1
            If Not Point_C(intCnt) = "" Then
                strMsg2 = strMsg2 & " " & Point_C(intCnt)
            Else
                strMsg2 = strMsg2 & "    "
            End If
        Next
        If NewZukei.intFaceCnt_C > 0 And Not strMsg2 = "" Then
            If Not lbl_D.Text = "" Then
                lbl_D.Text = lbl_D.Text & vbCrLf
            End If
            lbl_D.Text = lbl_D.Text & strMsg2
        End If

        '3行目の設定
        For intCnt = 9 To 7 Step -1
            If Not Point_C(intCnt) = "" Then
                strMsg3 = strMsg3 & " " & Point_C(intCnt)
            Else
                strMsg3 = strMsg3 & "    "
            End If
        Next
        If NewZukei.intFaceCnt_C > 0 And Not strMsg3 = "" Then
            If Not lbl_D.Text = "" Then
                lbl_D.Text = lbl_D.Text & vbCrLf
            End If
            lbl_D.Text = lbl_D.Text & strMsg3
        End If

		' Trimming removes the separator spaces left at the ends. When centre points exist the
		' bottom label is not trimmed, which keeps the leading spaces that align the centre rows,
		' and a line break is added instead.
		lbl_R.Text = Trim(lbl_R.Text)
		lbl_U.Text = Trim(lbl_U.Text)
		lbl_L.Text = Trim(lbl_L.Text)
		If NewZukei.intFaceCnt_C > 0 Then
			lbl_D.Text = lbl_D.Text & vbCrLf
		Else
			lbl_D.Text = Trim(lbl_D.Text)
		End If

        ' The note depends on lngValue8. Values 1 to 99 add the note that dashed squares are
        ' inspection openings, and 100 or more with lngValue4 of 0 add the note that the double
        ' line marks the front position.
        If NewZukei.lngValue8 > 0 And NewZukei.lngValue8 < 100 Then
            lbl_D.Text = lbl_D.Text & vbCrLf & "※破線四角は点検口です"
        ElseIf NewZukei.lngValue8 >= 100 And NewZukei.lngValue4 = 0 Then
            lbl_D.Text = lbl_D.Text & vbCrLf & "※二重線は正面位置です"
        End If

        NewZukei = Nothing

        ' Restoring the saved L_W values keeps the shared ratio and offsets as they were before
        ' this preview.
        L_W.Ratio = Ratio
        L_W.OffsetX = intScrOX
        L_W.OffsetY = intScrOY
    End Sub

    ''' <summary>
    ''' 吐出/吸込設定が変更された時の処理
    ''' </summary>
    Private Sub optInOut_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optInOut_1.Click, optInOut_0.Click
        Dim intInOut As Short
        Dim intRoop As Short
        ' Both option buttons share this handler. sender is read late-bound under Option Strict
        ' Off, and intInOut is 0 for discharge and 1 for suction.
        If sender.name = "optInOut_0" Then
            intInOut = 0
        Else
            intInOut = 1
        End If
        Dim intOACnt As Short
        Dim intEACnt As Short
        Dim intSACnt As Short
        Dim intRACnt As Short
        Dim intWCCnt As Short
        ' Grid rows 0 and 1 are skipped, and data starts at row 2. Rows of the selected kind are
        ' counted, converted or not. The opposite-kind counters are reset on every row, and intWCCnt stays
        ' 0, so WC labels are never numbered here.
        For intRoop = 2 To flexSetuzoku.Rows.Count - 1
            ' Column 0 of each row is rewritten to the kind for the chosen direction before it is
            ' counted. For example, rows EA, RA, EA become OA, SA, OA after choosing suction,
            ' giving intOACnt 2 and intSACnt 1, so the labels read OA1, SA and OA2.
            If intInOut = 1 Then
                intEACnt = 0
                If flexSetuzoku.Item(intRoop, 0) = "EA" Then
                    flexSetuzoku.Item(intRoop, 0) = "OA"
                End If
                If flexSetuzoku.Item(intRoop, 0) = "OA" Then
                    intOACnt = intOACnt + 1
                End If
                intRACnt = 0
                If flexSetuzoku.Item(intRoop, 0) = "RA" Then
                    flexSetuzoku.Item(intRoop, 0) = "SA"
                End If
                If flexSetuzoku.Item(intRoop, 0) = "SA" Then
                    intSACnt = intSACnt + 1
                End If
            End If
            If intInOut = 0 Then
                intOACnt = 0
                If flexSetuzoku.Item(intRoop, 0) = "OA" Then
                    flexSetuzoku.Item(intRoop, 0) = "EA"
                End If
                If flexSetuzoku.Item(intRoop, 0) = "EA" Then
                    intEACnt = intEACnt + 1
                End If
                intSACnt = 0
                If flexSetuzoku.Item(intRoop, 0) = "SA" Then
                    flexSetuzoku.Item(intRoop, 0) = "RA"
                End If
                If flexSetuzoku.Item(intRoop, 0) = "RA" Then
                    intRACnt = intRACnt + 1
                End If
            End If
        Next
        ' DispImage is called with 0, so sizes come from the stored shape. Its remap, driven by
        ' the same option state, turns the stored point kinds into the ones just written to the
        ' grid.
        DispImage(0, intRACnt, intSACnt, intEACnt, intOACnt, intWCCnt)
    End Sub

    ''' <summary>
    ''' 浴室換気扇のみ設定の上下設定が変更された時の処理
    ''' </summary>
    Private Sub chkBathRotation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBathRotation.CheckedChanged
        Dim intRoop As Short
        Dim intRACnt As Short = 0
        Dim intSACnt As Short = 0
        Dim intEACnt As Short = 0
        Dim intOACnt As Short = 0
        Dim intWCCnt As Short = 0

        ' Any text in Me.Tag stops this handler, so neither the preview nor the labels are
        ' updated.
        If Me.Tag <> "" Then
            Exit Sub
        End If

        ' RA, SA, EA, OA and WC rows are counted, so repeated labels of each kind are
        ' numbered.
        For intRoop = 2 To flexSetuzoku.Rows.Count - 1

            If flexSetuzoku.Item(intRoop, 0) = "RA" Then
                intRACnt = intRACnt + 1
            End If

            If flexSetuzoku.Item(intRoop, 0) = "EA" Then
                intEACnt = intEACnt + 1
            End If

            If flexSetuzoku.Item(intRoop, 0) = "SA" Then
                intSACnt = intSACnt + 1
            End If

            If flexSetuzoku.Item(intRoop, 0) = "OA" Then
                intOACnt = intOACnt + 1
            End If

            If flexSetuzoku.Item(intRoop, 0) = "WC" Then
                intWCCnt = intWCCnt + 1
            End If

        Next

        ' A face on point 0 of the form-level ConPointWork selects form data (intSW = 1);
        ' otherwise the stored shape is shown (intSW = 0).
        If Not ConPointWork(0).Face = "" Then
            DispImage(1, intRACnt, intSACnt, intEACnt, intOACnt, intWCCnt)
        Else
            DispImage(0, intRACnt, intSACnt, intEACnt, intOACnt, intWCCnt)
        End If

    End Sub

End Class
