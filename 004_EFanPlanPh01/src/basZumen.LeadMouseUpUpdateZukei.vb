' Handles zoom clicks, repainting and rubber-band range selection for the LEAD control on the
' currently selected tab, and saves shapes to the tblZukei table and to numbered undo files. Each
' routine looks the control up through frmMain.TabControl.SelectedIndex, so it acts on whichever
' tab is active when it is called. LEAD_MouseUp changes the control's destination rectangle.
' LEAD_Paint reads that rectangle back into L_W's ratio and offsets and draws every shape in
' mcolZukeis. LEAD_RubberBand in range mode replaces mcolZukeis with one rectangle, while
' UpdateZukeiData rewrites rows from mcolZukeisEdit2Area and UndoFileSet writes mcolZukeis as one
' value per line.
Option Strict Off
Option Explicit On

Partial Module basZumen

    ''' <summary>
    ''' Only mode 1 acts. Button 1 (left) enlarges the displayed image by 1.2 and any other button
    ''' shrinks it by 1.2, shifting it so the clicked image point stays near the cursor. Mode 2 and
    ''' all other modes return without any change.
    ''' </summary>
    Public Sub LEAD_MouseUp(ByRef Button As Short, ByRef Shift As Short, ByRef X As Integer, ByRef Y As Integer)
        Dim x1 As Integer
        Dim y1 As Integer
        Dim wX As Integer
        Dim wY As Integer
        Dim wW As Integer
        Dim wH As Integer
        Dim objZukei As Zukei
        Dim objZukei2 As Zukei
        Dim wB As Short
        Dim ITop As Integer
        Dim ILeft As Integer
        Dim IWidth As Integer
        Dim IHeight As Integer
        Dim sngSizePer As Single
        Dim shtWTab As Short

        ' The control is chosen by the active tab index, so the zoom applies to the tab that is
        ' visible at the moment of the click.
        shtWTab = frmMain.TabControl.SelectedIndex
        Dim leadMain As AxTalsaZa.AxLEAD = frmMain.leadMain(shtWTab)

        Select Case mintCurrentMode
            Case 1 'ズーム
                ' A zero or negative display size would give a zero or negative scaled size, so
                ' the routine returns before changing anything.
                If (leadMain.DstWidth <= 0) Or (leadMain.DstHeight <= 0) Then
                    Exit Sub
                End If
                ' The click is converted with c2bX/c2bY while the old zoom is still in force, so
                ' it refers to the image point that was under the cursor.
                x1 = c2bX(X)
                y1 = c2bY(Y)

                If Button = 1 Then
                    ' Zooming in is refused when either scaled side would pass 10000. The beep
                    ' tells the user nothing changed. For example, a DstWidth of 9000 would become
                    ' 10800, so the click is refused.
                    If leadMain.DstWidth * 1.2 > 10000 Or leadMain.DstHeight * 1.2 > 10000 Then
                        Beep()
                        Exit Sub
                    End If
                    ' With Option Strict Off the Double product is rounded into the Integer, e.g.
                    ' 833 * 1.2 = 999.6 becomes 1000.
                    wW = leadMain.DstWidth * 1.2
                    wH = leadMain.DstHeight * 1.2
                Else
                    ' Zooming out is refused when either side would fall below 100, e.g. a
                    ' DstWidth of 110 would give about 91.7.
                    If leadMain.DstWidth / 1.2 < 100 Or leadMain.DstHeight / 1.2 < 100 Then
                        Beep()
                        Exit Sub
                    End If
                    wW = leadMain.DstWidth / 1.2
                    wH = leadMain.DstHeight / 1.2
                End If

                ' Scales the converted point to the new size and subtracts the cursor position,
                ' which gives how far the image must move left for that point to land under the
                ' cursor. Example: SrcWidth 1000, new wW 600, c2bX result 400 and X 200 give
                ' 400*600/1000 - 200 = 40, so wX becomes -40.
                x1 = (x1 * wW / leadMain.SrcWidth) - X
                y1 = (y1 * wH / leadMain.SrcHeight) - Y

                ' A positive shift moves the image left. A zero or negative result is clamped to
                ' 0, so the image's left edge never starts to the right of the control's origin;
                ' the Y axis is handled the same way.
                If x1 > 0 Then
                    wX = -x1
                Else
                    wX = 0
                End If
                If y1 > 0 Then
                    wY = -y1
                Else
                    wY = 0
                End If

                ' The destination and its clip rectangle get identical values, so the painted area
                ' matches the new size and offset.
                leadMain.SetDstRect(wX, wY, wW, wH)
                leadMain.SetDstClipRect(wX, wY, wW, wH)
                leadMain.PaintSizeMode = 4
                ' The zoom factor is the new width as a percentage of the source width, e.g. 600 /
                ' 1000 * 100 = 60.
                leadMain.PaintZoomFactor = wW / leadMain.SrcWidth * 100
                leadMain.ForceRepaint()

                Exit Sub

            Case 2 'スクロール

            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' Draws mcolZukeis over the control only when L_W.PhaseNo is 4, 5, 6 or 9. In any other phase
    ''' it returns without drawing.
    ''' </summary>
    Public Sub LEAD_Paint()
        Dim hdc As Integer
        Dim objZukei As Zukei
        Dim shtWTab As Short

        shtWTab = frmMain.TabControl.SelectedIndex
        Dim leadMain As AxTalsaZa.AxLEAD = frmMain.leadMain(shtWTab)

        Select Case L_W.PhaseNo
            Case 4 To 6, 9
            Case Else
                Exit Sub
        End Select

        ' Both widths are used as divisors below, so a zero in either one ends the paint before
        ' any division happens.
        If leadMain.SrcWidth = 0 Or leadMain.DstWidth = 0 Then
            Exit Sub
        End If

        ' With no shapes the routine returns before a device context is taken, so nothing needs to
        ' be released.
        If mcolZukeis.Count = 0 Then
            Exit Sub
        End If

        ' Ratio and offsets are recomputed on every paint from the current destination rectangle,
        ' so they follow any zoom or shift made in LEAD_MouseUp. Example: DstWidth 600, SrcWidth
        ' 1000 and DstLeft -40 give a Ratio of 0.6 and an OffsetX of about 66.7 in source units.
        L_W.Ratio = leadMain.DstWidth / leadMain.SrcWidth
        L_W.OffsetX = -(leadMain.DstLeft * leadMain.SrcWidth / leadMain.DstWidth)
        L_W.OffsetY = -(leadMain.DstTop * leadMain.SrcWidth / leadMain.DstWidth)

        ' The client DC taken here is released after both drawing passes. Nothing between the two
        ' calls returns early.
        hdc = leadMain.GetClientDC
        SetDuctPenSize()
        For Each objZukei In mcolZukeis
            objZukei.Draw(hdc)
        Next

        ' Selection marks are drawn in a second pass, so they sit on top of every shape rather
        ' than under shapes that come later in the collection.
        For Each objZukei In mcolZukeis
            If objZukei.blnSelect = True Then
                objZukei.DrawSelect(hdc)
            End If
        Next

        leadMain.ReleaseClientDC()

    End Sub
    ''' <summary>
    ''' Converts the control's rubber-band rectangle to bitmap coordinates. In mode 3 it writes the
    ''' rectangle to the tab's controls and makes it the only shape. Every path past the zero-size
    ''' check ends with a repaint.
    ''' </summary>
    Public Sub LEAD_RubberBand()
        Dim ITop As Integer
        Dim ILeft As Integer
        Dim IWidth As Integer
        Dim IHeight As Integer
        Dim objZukei As Zukei
        Dim shtWTab As Short

        shtWTab = frmMain.TabControl.SelectedIndex
        Dim leadMain As AxTalsaZa.AxLEAD = frmMain.leadMain(shtWTab)

        ' Dragging to the left gives a negative width, so the left edge is moved back by it and
        ' the width made positive. Example: left 300 with width -100 becomes left 200 with width
        ' 100.
        If leadMain.RubberBandWidth < 0 Then
            ILeft = leadMain.RubberBandLeft + leadMain.RubberBandWidth
            IWidth = leadMain.RubberBandWidth * -1
        Else
            ILeft = leadMain.RubberBandLeft
            IWidth = leadMain.RubberBandWidth
        End If

        ' The same normalisation is applied vertically for an upward drag.
        If leadMain.RubberBandHeight < 0 Then
            ITop = leadMain.RubberBandTop + leadMain.RubberBandHeight
            IHeight = leadMain.RubberBandHeight * -1
        Else
            ITop = leadMain.RubberBandTop
            IHeight = leadMain.RubberBandHeight
        End If

        ' Conversion runs after normalising, so c2bW and c2bH always receive non-negative sizes.
        ILeft = c2bX(ILeft)
        ITop = c2bY(ITop)
        IWidth = c2bW(IWidth)
        IHeight = c2bH(IHeight)

        ' A band that converts to zero width or height is ignored, and no repaint follows.
        If IWidth = 0 Or IHeight = 0 Then Exit Sub

        Select Case mintCurrentMode
            Case 3 '範囲

                Dim i As Short

                shtWTab = frmMain.TabControl.SelectedIndex
                ' The range is written to the tab's width and height boxes and to flexZumen items
                ' 3 to 6 as left, top, width and height.
                frmMain.txtSelectWidth(shtWTab).Text = IWidth
                frmMain.txtSelectHeight(shtWTab).Text = IHeight
                frmMain.flexZumen(3, shtWTab).Value = ILeft
                frmMain.flexZumen(4, shtWTab).Value = ITop
                frmMain.flexZumen(5, shtWTab).Value = IWidth
                frmMain.flexZumen(6, shtWTab).Value = IHeight

                ' The loop bound is evaluated once, so removing item 1 Count times empties the
                ' collection even though it shrinks on each pass.
                For i = 1 To mcolZukeis.Count
                    mcolZukeis.Remove(1)
                Next
                ' The replacement shape holds left and top in lngValue1/2, width and height in
                ' lngValue5/6, and the OLE value of Lime in lngValue3.
                objZukei = New Zukei
                objZukei.intType = 1
                objZukei.lngValue1 = ILeft
                objZukei.lngValue2 = ITop
                objZukei.lngValue5 = IWidth
                objZukei.lngValue6 = IHeight
                objZukei.lngValue3 = System.Drawing.ColorTranslator.ToOle(Drawing.Color.Lime)
                ' After this Add the collection holds only this rectangle, which LEAD_Paint then
                ' draws in the phases it allows.
                mcolZukeis.Add(objZukei)

                objZukei = Nothing

            ' Modes 4, 5, 63 and any unlisted mode change nothing here, but they still reach the
            ' repaint below.
            Case 4
            Case 5
            Case 63
        End Select

        leadMain.ForceRepaint()

    End Sub


    ''' <summary>
    ''' Replaces the saved shapes of drawing L_W.ZumenID for type intType: it deletes the matching
    ''' rows, then inserts one row per shape of mcolZukeisEdit2Area. Every normal path returns True;
    ''' a failing command raises an exception instead of returning False.
    ''' </summary>
    Function UpdateZukeiData(ByRef intType As Short) As Boolean

        Dim objZukei As Zukei                               '図形ｵﾌﾞｼﾞｪｸﾄ
        Dim strControlName As String                        '図形の名称
        Dim strMembarName As String
        Dim strStrings As String
        Dim i As Short
        Dim intWKIGO As Short

        UpdateZukeiData = False

        '元判定　内側変換処理
        For Each objZukei In mcolZukeis
            ' Area boxes whose lngValue7 is 25 are changed to 24 in mcolZukeis before the save.
            ' All other values are left as they are.
            If objZukei.intType = ZKT_AREABOX Then
                Select Case objZukei.lngValue7
                    Case 25
                        objZukei.lngValue7 = 24
                    Case Else
                End Select
            End If
        Next


        ' Runs only while range mode is 1 and mcintRangeSW is 0. It drops ZKT_WNIN shapes from
        ' mcolZukeis and clears the selection flag on the rest.
        If mcintRangeMode = 1 And mcintRangeSW = 0 Then
            '選択中なら初期化する↑ただし、切れ目をキャンセルする

            For i = mcolZukeis.Count To 1 Step -1
                ' The loop walks from the end, so removing item i does not shift any item that has
                ' not been visited yet.
                objZukei = mcolZukeis.Item(i)
                If objZukei.intType = ZKT_WNIN Then
                    mcolZukeis.Remove(i)
                    objZukei = Nothing
                Else
                    If objZukei.blnSelect = True Then
                        objZukei.blnSelect = False
                    End If
                End If
                objZukei = Nothing
            Next i

            ' Switching range mode off keeps this clean-up from running again on the next save
            ' until mode 1 is set once more.
            mcintRangeMode = 0

        End If

        gcmd.Parameters.Clear()
        ' Deletes every row for this drawing ID and ZumenType before the inserts, so the table
        ' ends up holding only what the loop below writes.
        gcmd.CommandText = "DELETE from tblZukei " & _
                           " WHERE ZumenID=" & L_W.ZumenID & _
                           " AND ZumenType=" & intType & ""

        ' Rows of type ZktKigouRatio are excluded from the delete, so they survive each save
        ' unchanged.
        gcmd.CommandText = gcmd.CommandText & " AND ZukeiType<>'ZktKigouRatio'"
        gcmd.ExecuteNonQuery()

        ' Rows are rebuilt from mcolZukeisEdit2Area, not from mcolZukeis, which is the collection
        ' adjusted above.
        For Each objZukei In mcolZukeisEdit2Area
            ' The name is reset for each shape, so a type that is not listed below is stored with
            ' no name text.
            strMembarName = ""

            Select Case objZukei.intType
                Case ZKT_BACKGROUND    'ZKT_BACKGROUND
                    strMembarName = "zktBackground"         '図形の名称
                    ' When the saved background path no longer exists, the file name is tried in
                    ' the work folder's subfolder for L_W.KanriNo and then in the picture folder.
                    ' The path is changed on the shape itself. If neither location has the file,
                    ' the picture-folder path is kept anyway.
                    If Dir(objZukei.strStrings) = "" Then
                        strControlName = GetFileName(objZukei.strStrings)
                        If Trim(strControlName) <> "" Then
                            objZukei.strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & strControlName

                            If Dir(objZukei.strStrings) = "" Then
                                objZukei.strStrings = gIni.strPictFolder & "\" & strControlName
                            End If

                        End If
                    End If
                Case ZKT_SYMBOLFAN '5
                    strMembarName = "zktSymbolFan"         '図形の名称
                Case ZKT_SYMBOLFAN2 '6
                    strMembarName = "zktSymbolFan2"         '図形の名称
                Case ZKT_SYMBOLFAN3 '7
                    strMembarName = "zktSymbolFan3"         '図形の名称
                Case ZKT_SYMBOLFAN4 '8
                    strMembarName = "zktSymbolFan4"         '図形の名称
                Case ZKT_SYMBOLFAN5 '9
                    strMembarName = "zktSymbolFan5"         '図形の名称
                Case ZKT_SYMBOLFAN6 '10
                    strMembarName = "zktSymbolFan6"         '図形の名称
                Case ZKT_SYMBOLFAN7 '11
                    strMembarName = "zktSymbolFan7"         '図形の名称
                Case ZKT_SYMBOLFAN8 '12
                    strMembarName = "zktSymbolFan8"         '図形の名称
                Case ZKT_SYMBOLFAN9 '13
                    strMembarName = "zktSymbolFan9"         '図形の名称
                Case ZKT_SYMBOLVENT0 '14
                    strMembarName = "zktSymbolVent0"         '図形の名称
                Case ZKT_SYMBOLVENT1 '15
                    strMembarName = "zktSymbolVent1"         '図形の名称
                Case ZKT_SYMBOLVENT2 '16
                    strMembarName = "zktSymbolVent2"         '図形の名称
                Case ZKT_LABEL  '17
                    strMembarName = "zktLabel"         '図形の名称
                Case ZKT_BOX '0
                    strMembarName = "zktBox"
                Case ZKT_FILLBOX '19
                    strMembarName = "zktFillBox"         '図形の名称
                Case ZKT_BOXNONAREA
                    strMembarName = "zktBoxNonArea"
                Case ZKT_FILLBOXRANGE '20
                    strMembarName = "zktFillBoxRange"         '図形の名称
                Case ZKT_FILLBOXGRIL '47
                    strMembarName = "zktFillBoxGril"         '図形の名称
                Case ZKT_FILLBOXNETU '21
                    strMembarName = "zktFillBoxNetu"         '図形の名称
                Case ZKT_FILLBOXQHI '22
                    strMembarName = "zktFillBoxQhi"         '図形の名称
                Case ZKT_FILLBOX30  '23
                    strMembarName = "zktFillBox30"          '図形の名称
                Case ZKT_SYMBOLNANO  '51
                    strMembarName = "zktSymbolNano"          '図形の名称
                Case ZKT_LINE '25
                    strMembarName = "zktLine"         '図形の名称
                Case ZKT_PICTURE '18
                    strMembarName = "zktPicture"         '図形の名称
                Case ZKT_TEXT '26
                    strMembarName = "zktText"         '図形の名称
                Case ZKT_SYMBOLMAIN '27
                    strMembarName = "zktSymbolMainUnit"         '図形の名称
                Case ZKT_SYMBOLMAINKYU '28
                    strMembarName = "zktSymbolMainUnit2"         '図形の名称
                Case ZKT_SYMBOLJUNIT '42
                    strMembarName = "zktSymbolJUnit"         '図形の名称
                Case ZKT_SYMBOLHOODSP '29
                    strMembarName = "zktSymbolHoodSp"         '図形の名称
                Case ZKT_SYMBOLHOODEX '30
                    strMembarName = "zktSymbolHoodEx"         '図形の名称
                Case ZKT_SYMBOLVENTBOX '31
                    strMembarName = "zktSymbolVentBox"         '図形の名称
                Case ZKT_SYMBOLYKAN '32
                    strMembarName = "zktSymbolYKan"         '図形の名称
                Case ZKT_SYMBOLTYKAN
                    strMembarName = "zktSymbolTYKan"
                Case ZKT_SYMBOLKKAN
                    strMembarName = "zktSymbolKKan"
                Case ZKT_SYMBOLFLOORCONNO
                    strMembarName = "zktSymbolFloorConnO"         '図形の名称
                Case ZKT_SYMBOLFLOORCONNI
                    strMembarName = "zktSymbolFloorConnI"         '図形の名称
                Case ZKT_SYMBOLAIROUT
                    strMembarName = "zktSymbolAirOut"
                Case ZKT_SYMBOLAIRIN
                    strMembarName = "zktSymbolAirIn"
                Case ZKT_SYMBOLAIROUT2
                    strMembarName = "zktSymbolAirOut2"
                Case ZKT_SYMBOLAIRIN2
                    strMembarName = "zktSymbolAirIn2"
                Case ZKT_SYMBOLAIROUT3
                    strMembarName = "zktSymbolAirOut3"
                Case ZKT_SYMBOLAIRIN3
                    strMembarName = "zktSymbolAirIn3"
                Case ZKT_SYMBOLAIROUTVHS
                    strMembarName = "zktSymbolAirOutVHS"
                Case ZKT_SYMBOLAIRINVHS
                    strMembarName = "zktSymbolAirInVHS"

                Case ZKT_SYMBOLAIRINKITCHEN
                    strMembarName = "zktSymbolAirInKitch"

                Case ZKT_SYMBOLCHANBER
                    strMembarName = "zktSymbolChanber"
                Case ZKT_BEZIER
                    strMembarName = "zktBezier"
                Case ZKT_BEZIER3
                    strMembarName = "zktBezier3"
                Case ZKT_SYMBOLductCONN
                    strMembarName = "zktSymbolductConn"
                Case ZKT_SYMBOLDAMPER
                    strMembarName = "zktSymbolDamper"
                Case ZKT_SYMBOLSBOX
                    strMembarName = "zktSymbolSBox"
                Case ZKT_SYMBOLSENSOR
                    strMembarName = "zktSymbolSensor"
                Case ZKT_OUTDOORUNIT
                    strMembarName = "zktSymbolOutdoorUnit"

                Case ZKT_ROOFUNIT
                    strMembarName = "zktSymbolRoofUnit"
                Case ZKT_SYMBOLPACUNIT
                    strMembarName = "zktSymbolPACUnit"
                Case ZKT_SYMBOLFLOORCONNV
                    strMembarName = "zktSymbolFloorConnV"

                    '元追加
                Case ZKT_AREABOX
                    strMembarName = "zktAreaBox"
                    '外気吹止
                Case ZKT_RATIO
                    strMembarName = "zktRatio"

            End Select

            ' A zero sngValue9 is replaced by 1 on the shape before it is written.
            If objZukei.sngValue9 = 0 Then
                objZukei.sngValue9 = 1
            End If



            strStrings = objZukei.strStrings                           '[strStrings] 文字列
            ' Apostrophes are doubled so the text can sit inside a single-quoted SQL literal.
            ' strKigou, strHinban and strColorCodeName get the same Replace inline below.
            intWKIGO = InStr(strStrings, "'")
            If intWKIGO > 0 Then
                strStrings = Replace(strStrings, "'", "''")
            End If

            gcmd.Parameters.Clear()
            ' Shapes in group 2000 are left out of the table entirely.
            If objZukei.lngGroopNo = 2000 Then
                Continue For
            End If

            ' The INSERT has no column list, so this value order must match tblZukei's column
            ' order: drawing ID, intType, name, text, then the shape's numeric and text fields
            ' ending with Scale_S.
            gcmd.CommandText = "INSERT INTO tblZukei " & _
               "values(" & L_W.ZumenID & "," & _
               intType & ",'" & _
               strMembarName & "','" & _
               strStrings & "'," & _
               objZukei.lngValue1 & "," & _
               objZukei.lngValue2 & "," & _
               objZukei.lngValue3 & "," & _
               objZukei.lngValue4 & "," & _
               objZukei.lngValue5 & "," & _
               objZukei.lngValue6 & "," & _
               objZukei.lngValue7 & "," & _
               objZukei.lngValue8 & "," & _
               objZukei.sngValue9 & "," & _
               objZukei.lngGroopNo & "," & _
               objZukei.lngKikiType & "," & _
               objZukei.lngDsize & "," & _
               objZukei.lngDsizePos & ",'" & _
               Replace(objZukei.strKigou, "'", "''") & "'," & _
               objZukei.lngKigouPos & ",'" & _
               Replace(objZukei.strHinban, "'", "''") & "'," & _
               objZukei.lngRoomID & "," & _
               objZukei.lngRoomIDSub & ",'" & _
               Replace(objZukei.strColorCodeName, "'", "''") & "'," & _
               objZukei.KigouMove & "," & _
               objZukei.KigouX & "," & _
               objZukei.KigouY & "," & _
               objZukei.Scale_S & _
               ")"
            gcmd.ExecuteNonQuery()
        Next objZukei


        UpdateZukeiData = True

    End Function


    ''' <summary>
    ''' Saves mcolZukeis as a UTF-8 text file named Undo followed by MintUndoCnt and .dat in the
    ''' work folder, then advances the counter so the next snapshot gets a new file. Example: with
    ''' MintUndoCnt 3 it writes Undo3.dat and leaves the counter at 4.
    ''' </summary>
    Sub UndoFileSet()

        Dim objZukei As Zukei                               '図形ｵﾌﾞｼﾞｪｸﾄ
        Dim strMembarName As String
        Dim strControlName As String                        '図形の名称
        Dim strStrings As String
        Dim intWKIGO As Short

        ' Passing False means an existing file with the same number is overwritten rather than
        ' appended to.
        Dim stwriter As New IO.StreamWriter(gIni.strWorkFolder & "\" & "Undo" & MintUndoCnt & ".dat", False, System.Text.Encoding.UTF8)


        For Each objZukei In mcolZukeis

            Select Case objZukei.intType
                Case ZKT_BACKGROUND    'ZKT_BACKGROUND
                    strMembarName = "zktBackground"         '図形の名称
                    ' This is the same background-path repair as in UpdateZukeiData. It changes
                    ' the shapes in mcolZukeis themselves, not only the written copy.
                    If Dir(objZukei.strStrings) = "" Then
                        strControlName = GetFileName(objZukei.strStrings)
                        If Trim(strControlName) <> "" Then
                            objZukei.strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & strControlName

                            If Dir(objZukei.strStrings) = "" Then
                                objZukei.strStrings = gIni.strPictFolder & "\" & strControlName
                            End If

                        End If
                    End If
                Case ZKT_SYMBOLFAN '5
                    strMembarName = "zktSymbolFan"         '図形の名称
                Case ZKT_SYMBOLFAN2 '6
                    strMembarName = "zktSymbolFan2"         '図形の名称
                Case ZKT_SYMBOLFAN3 '7
                    strMembarName = "zktSymbolFan3"         '図形の名称
                Case ZKT_SYMBOLFAN4 '8
                    strMembarName = "zktSymbolFan4"         '図形の名称
                Case ZKT_SYMBOLFAN5 '9
                    strMembarName = "zktSymbolFan5"         '図形の名称
                Case ZKT_SYMBOLFAN6 '10
                    strMembarName = "zktSymbolFan6"         '図形の名称
                Case ZKT_SYMBOLFAN7 '11
                    strMembarName = "zktSymbolFan7"         '図形の名称
                Case ZKT_SYMBOLFAN8 '12
                    strMembarName = "zktSymbolFan8"         '図形の名称
                Case ZKT_SYMBOLFAN9 '13
                    strMembarName = "zktSymbolFan9"         '図形の名称
                Case ZKT_SYMBOLVENT0 '14
                    strMembarName = "zktSymbolVent0"         '図形の名称
                Case ZKT_SYMBOLVENT1 '15
                    strMembarName = "zktSymbolVent1"         '図形の名称
                Case ZKT_SYMBOLVENT2 '16
                    strMembarName = "zktSymbolVent2"         '図形の名称
                Case ZKT_LABEL  '17
                    strMembarName = "zktLabel"         '図形の名称
                Case ZKT_BOX '0
                    strMembarName = "zktBox"
                Case ZKT_FILLBOX '19
                    strMembarName = "zktFillBox"         '図形の名称
                Case ZKT_BOXNONAREA
                    strMembarName = "zktBoxNonArea"
                Case ZKT_FILLBOXRANGE '20
                    strMembarName = "zktFillBoxRange"         '図形の名称
                Case ZKT_FILLBOXGRIL '47
                    strMembarName = "zktFillBoxGril"         '図形の名称
                Case ZKT_FILLBOXNETU '21
                    strMembarName = "zktFillBoxNetu"         '図形の名称
                Case ZKT_FILLBOXQHI '22
                    strMembarName = "zktFillBoxQhi"         '図形の名称
                Case ZKT_LINE '25
                    strMembarName = "zktLine"         '図形の名称
                Case ZKT_PICTURE '18
                    strMembarName = "zktPicture"         '図形の名称
                Case ZKT_TEXT '26
                    strMembarName = "zktText"         '図形の名称
                Case ZKT_SYMBOLMAIN '27
                    strMembarName = "zktSymbolMainUnit"         '図形の名称
                Case ZKT_SYMBOLMAINKYU '28
                    strMembarName = "zktSymbolMainUnit2"         '図形の名称
                Case ZKT_SYMBOLJUNIT '42
                    strMembarName = "zktSymbolJUnit"         '図形の名称
                Case ZKT_SYMBOLHOODSP '29
                    strMembarName = "zktSymbolHoodSp"         '図形の名称
                Case ZKT_SYMBOLHOODEX '30
                    strMembarName = "zktSymbolHoodEx"         '図形の名称
                Case ZKT_SYMBOLVENTBOX '31
                    strMembarName = "zktSymbolVentBox"         '図形の名称
                Case ZKT_SYMBOLYKAN '32
                    strMembarName = "zktSymbolYKan"         '図形の名称
                Case ZKT_SYMBOLTYKAN
                    strMembarName = "zktSymbolTYKan"
                Case ZKT_SYMBOLKKAN
                    strMembarName = "zktSymbolKKan"
                Case ZKT_SYMBOLFLOORCONNO
                    strMembarName = "zktSymbolFloorConnO"         '図形の名称
                Case ZKT_SYMBOLFLOORCONNI
                    strMembarName = "zktSymbolFloorConnI"         '図形の名称
                Case ZKT_SYMBOLAIROUT
                    strMembarName = "zktSymbolAirOut"
                Case ZKT_SYMBOLAIRIN
                    strMembarName = "zktSymbolAirIn"
                Case ZKT_SYMBOLAIROUT2
                    strMembarName = "zktSymbolAirOut2"
                Case ZKT_SYMBOLAIRIN2
                    strMembarName = "zktSymbolAirIn2"
                Case ZKT_SYMBOLAIROUT3
                    strMembarName = "zktSymbolAirOut3"
                Case ZKT_SYMBOLAIRIN3
                    strMembarName = "zktSymbolAirIn3"
                Case ZKT_SYMBOLCHANBER
                    strMembarName = "zktSymbolChanber"
                Case ZKT_BEZIER
                    strMembarName = "zktBezier"
                Case ZKT_BEZIER3
                    strMembarName = "zktBezier3"
                Case ZKT_SYMBOLDUCTCONN
                    strMembarName = "zktSymbolDuctConn"
                Case ZKT_SYMBOLDAMPER
                    strMembarName = "zktSymbolDamper"
                Case ZKT_SYMBOLNANO
                    strMembarName = "zktSymbolNano"
                Case ZKT_FILLBOX30
                    strMembarName = "zktFillBox30"
                Case ZKT_AREABOX
                    strMembarName = "zktAreaBox"
                Case ZKT_SYMBOLAIROUTVHS
                    strMembarName = "zktSymbolAirOutVHS"
                Case ZKT_SYMBOLAIRINVHS
                    strMembarName = "zktSymbolAirInVHS"
                Case ZKT_SYMBOLAIRINKITCHEN
                    strMembarName = "zktSymbolAirInKitchen"
                Case ZKT_SYMBOLSENSOR
                    strMembarName = "zktSymbolSensor"
                Case ZKT_SYMBOLSBOX
                    strMembarName = "zktSymbolSBox"
                Case ZKT_OUTDOORUNIT
                    strMembarName = "zktSymbolOutdoorUnit"
                Case ZKT_ROOFUNIT
                    strMembarName = "zktSymbolRoofUnit"
                Case ZKT_SYMBOLPACUNIT
                    strMembarName = "zktSymbolPACUnit"
                Case ZKT_SYMBOLFLOORCONNV
                    strMembarName = "zktSymbolFloorConnV"
            End Select

            ' As in the table save, a zero sngValue9 becomes 1 on the shape itself.
            If objZukei.sngValue9 = 0 Then
                objZukei.sngValue9 = 1
            End If

            strStrings = objZukei.strStrings                           '[strStrings] 文字列
            intWKIGO = InStr(strStrings, "'")
            If intWKIGO > 0 Then
                strStrings = Left(strStrings, intWKIGO) & "'" & Mid(strStrings, intWKIGO + 1, Len(strStrings))
            End If


            Dim strbuild As String

            strbuild = ""

            ' Each shape becomes a 27-line block, one value per line, in the same field order as
            ' the tblZukei INSERT. Any code that reads the file back has to follow this exact
            ' order. The first line comes from flexZumen(0, L_W.ZumenID - 1), and the literal 2
            ' sits where the table save puts intType.
            strbuild = strbuild & frmMain.flexZumen(0, L_W.ZumenID - 1).Value & vbCrLf
            strbuild = strbuild & 2 & vbCrLf

            strbuild = strbuild & strMembarName & vbCrLf
            strbuild = strbuild & strStrings & vbCrLf

            strbuild = strbuild & objZukei.lngValue1 & vbCrLf
            strbuild = strbuild & objZukei.lngValue2 & vbCrLf
            strbuild = strbuild & objZukei.lngValue3 & vbCrLf
            strbuild = strbuild & objZukei.lngValue4 & vbCrLf
            strbuild = strbuild & objZukei.lngValue5 & vbCrLf
            strbuild = strbuild & objZukei.lngValue6 & vbCrLf
            strbuild = strbuild & objZukei.lngValue7 & vbCrLf
            strbuild = strbuild & objZukei.lngValue8 & vbCrLf
            strbuild = strbuild & objZukei.sngValue9 & vbCrLf

            strbuild = strbuild & objZukei.lngGroopNo & vbCrLf
            strbuild = strbuild & objZukei.lngKikiType & vbCrLf

            strbuild = strbuild & objZukei.lngDsize & vbCrLf
            strbuild = strbuild & objZukei.lngDsizePos & vbCrLf

            strbuild = strbuild & objZukei.strKigou & vbCrLf
            strbuild = strbuild & objZukei.lngKigouPos & vbCrLf

            strbuild = strbuild & objZukei.strHinban & vbCrLf

            strbuild = strbuild & objZukei.lngRoomID & vbCrLf
            strbuild = strbuild & objZukei.lngRoomIDSub & vbCrLf

            strbuild = strbuild & objZukei.strColorCodeName & vbCrLf

            strbuild = strbuild & objZukei.KigouMove & vbCrLf
            strbuild = strbuild & objZukei.KigouX & vbCrLf
            strbuild = strbuild & objZukei.KigouY & vbCrLf
            strbuild = strbuild & objZukei.Scale_S & vbCrLf


            ' These checks run after the block is built, so skipped shapes only cost the string
            ' work. ZKT_WNIN shapes and group-8888 boxes never reach the file.
            If objZukei.intType = ZKT_WNIN Then
                '見えない境界線を
                Continue For
            End If

            If objZukei.intType = ZKT_BOX And objZukei.lngGroopNo = 8888 Then
                '半角をクリップで削除したもの
                '罫線終着点など壁消去
                '処理（壁図形を削除）したもの
                Continue For
            End If

            stwriter.Write(strbuild)

        Next objZukei

        ' Closing flushes the buffered text to disk. The counter is advanced only after the file
        ' has been written.
        stwriter.Close()

        MintUndoCnt = MintUndoCnt + 1

    End Sub

End Module
