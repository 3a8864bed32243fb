' Draws the current drawing's shapes onto the LEAD image control of the selected tab, turns a
' finished rubber-band drag into a new rectangle shape, and writes all shapes to a numbered undo
' file. All three methods work on the shared mcolZukeis collection. The rubber-band handler adds
' to that collection and then forces a repaint. UndoFileSet serialises each shape as a fixed
' sequence of text lines and advances MintUndoCnt, so each call writes a new file.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Text
Partial Module basZumen


    ''' <summary>
    ''' Redraws every shape in mcolZukeis on the client DC of the control behind the selected tab.
    ''' It draws only during phases 4, 5, 6 and 9.
    ''' </summary>
    Public Sub LEAD_Paint()
        Dim lngWork As Integer
        Dim SikibetuID As Short
        Dim axlead As AxTalsaZa.AxLEAD
        Dim zkstemp As Zukei

        SikibetuID = frmMain2.TabControl.SelectedIndex
        axlead = frmMain2.leadMain(SikibetuID)

        Select Case L_W.PhaseNo
            Case 4, 5, 6, 9
                ' A zero width on either side would make the divisions below divide by zero, and
                ' an empty collection leaves nothing to draw.
                If axlead.SrcWidth = 0 Or axlead.DstWidth = 0 Then
                    Exit Sub
                ElseIf mcolZukeis.Count = 0 Then
                    Exit Sub
                End If

                ' Ratio is destination pixels per source pixel. The offsets turn the control's
                ' destination position into source units. For example, SrcWidth 2000, DstWidth
                ' 1000 and DstLeft -100 give Ratio 0.5 and OffsetX 200. Shapes read these L_W
                ' values when they draw.
                L_W.Ratio = axlead.DstWidth / axlead.SrcWidth
                L_W.OffsetX = -axlead.DstLeft * axlead.SrcWidth / axlead.DstWidth
                L_W.OffsetY = -axlead.DstTop * axlead.SrcWidth / axlead.DstWidth

                ' The DC handle is held from here until ReleaseClientDC, and both loops draw
                ' through it.
                lngWork = axlead.GetClientDC()

                SetDuctPenSize()

                ' Every shape is drawn first, and the selection marks come in a second pass so
                ' they sit on top of all shapes rather than under later ones.
                For Each zkstemp In mcolZukeis
                    zkstemp.Draw(lngWork)
                Next zkstemp

                For Each zkstemp In mcolZukeis
                    If zkstemp.blnSelect Then zkstemp.DrawSelect(lngWork)
                Next zkstemp

                axlead.ReleaseClientDC()
        End Select
    End Sub

    ''' <summary>
    ''' Handles the end of a rubber-band drag on the selected tab's control. In mode 4 or 5 it adds
    ''' a rectangle shape built from the dragged area.
    ''' </summary>
    Public Sub LEAD_RubberBand()
        Dim SikibetuID As Short
        Dim axlead As AxTalsaZa.AxLEAD
        Dim bX, bY, bW, bH As Integer
        Dim nowZukei As Zukei
        Dim intWork As Short

        SikibetuID = frmMain2.TabControl.SelectedIndex
        axlead = frmMain2.leadMain(SikibetuID)

        ' A drag to the left or upward reports a negative size, so the origin moves back by that
        ' size and the size is made positive. For example, Left 100 and Width -40 become bX 60 and
        ' bW 40.
        If axlead.RubberBandWidth < 0 Then
            bX = CInt(axlead.RubberBandLeft + axlead.RubberBandWidth)
            bW = CInt(axlead.RubberBandWidth * -1)
        Else
            bX = CInt(axlead.RubberBandLeft)
            bW = CInt(axlead.RubberBandWidth)
        End If
        If axlead.RubberBandHeight < 0 Then
            bY = CInt(axlead.RubberBandTop + axlead.RubberBandHeight)
            bH = CInt(axlead.RubberBandHeight * -1)
        Else
            bY = CInt(axlead.RubberBandTop)
            bH = CInt(axlead.RubberBandHeight)
        End If


        ' The normalised rectangle goes through c2bX, c2bY, c2bW and c2bH before it is stored in a
        ' shape.
        bX = c2bX(bX)
        bY = c2bY(bY)
        bW = c2bW(bW)
        bH = c2bH(bH)

        ' A drag that is zero-sized after conversion creates nothing, and it also skips the
        ' repaint.
        If bW = 0 Or bH = 0 Then
            Exit Sub
        End If

        ' Modes 3 and 63 add no shape, but they still reach the repaint at the end.
        If mintCurrentMode = 3 Then

        ElseIf mintCurrentMode = 4 Then
            ' The position goes in lngValue1 and lngValue2, the size in lngValue5 and lngValue6,
            ' and the OLE colour in lngValue3. Mode 4 gives type 2 in cyan.
            nowZukei = New Zukei
            nowZukei.intType = 2
            nowZukei.lngValue1 = bX
            nowZukei.lngValue2 = bY
            nowZukei.lngValue5 = bW
            nowZukei.lngValue6 = bH
            nowZukei.lngValue3 = ColorTranslator.ToOle(System.Drawing.Color.Cyan)
            mcolZukeis.Add(nowZukei)
            nowZukei = Nothing
            ' After the shape is added, the mode goes back to 0 and the room-area text is
            ' recomputed, since the new box may change it.
            intWork = 0
            ChangeMode(intWork)
            frmMain2.txtRoomAreaZumen.Text = frmMain2.CalcRoomArea()
        ElseIf mintCurrentMode = 5 Then
            ' Mode 5 stores the same fields as mode 4, but as type 3 in red.
            nowZukei = New Zukei
            nowZukei.intType = 3
            nowZukei.lngValue1 = bX
            nowZukei.lngValue2 = bY
            nowZukei.lngValue5 = bW
            nowZukei.lngValue6 = bH
            nowZukei.lngValue3 = ColorTranslator.ToOle(System.Drawing.Color.Red)
            mcolZukeis.Add(nowZukei)
            nowZukei = Nothing
            intWork = 0
            ChangeMode(intWork)
            frmMain2.txtRoomAreaZumen.Text = frmMain2.CalcRoomArea()
        ElseIf mintCurrentMode = 63 Then
        End If

        axlead.ForceRepaint()
    End Sub

    ''' <summary>
    ''' Writes every shape in mcolZukeis as a block of text lines to Undo&lt;MintUndoCnt&gt;.dat in
    ''' the work folder. Passing False to the StreamWriter replaces any file of that name.
    ''' </summary>
    Public Sub UndoFileSet()
        Dim oFileS As System.IO.StreamWriter
        Dim strTmp As String
        Dim OutStr As String
        Dim zkstmp As Zukei

        Dim NameWork As String = ""
        Dim FileWork As String
        Dim i As Short

        FileWork = ""
        strTmp = ""

        oFileS = New IO.StreamWriter(gIni.strWorkFolder & "\Undo" & MintUndoCnt & ".dat", False, System.Text.Encoding.UTF8)


        For Each zkstmp In mcolZukeis

            ' Maps the numeric shape type to the type name written to the file.
            Select Case zkstmp.intType
                Case 4
                    NameWork = "zktBackground"
                    ' Dir returns an empty string when the background image path does not exist.
                    ' The code then tries the same file name in the KanriNo subfolder of the work
                    ' folder, and after that in the picture folder. The shape in the collection
                    ' keeps whichever path was set last.
                    If Dir(zkstmp.strStrings) = "" Then
                        FileWork = GetFileName(zkstmp.strStrings)
                        If Trim(FileWork) <> "" Then
                            zkstmp.strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & FileWork
                            If Dir(zkstmp.strStrings) = "" Then
                                zkstmp.strStrings = gIni.strPictFolder & "\" & FileWork
                            End If
                        End If
                    End If
                Case 5
                    NameWork = "zktSymbolFan"
                Case 6
                    NameWork = "zktSymbolFan2"
                Case 7
                    NameWork = "zktSymbolFan3"
                Case 8
                    NameWork = "zktSymbolFan4"
                Case 9
                    NameWork = "zktSymbolFan5"
                Case 10
                    NameWork = "zktSymbolFan6"
                Case 11
                    NameWork = "zktSymbolFan7"
                Case 12
                    NameWork = "zktSymbolFan8"
                Case 13
                    NameWork = "zktSymbolFan9"
                Case 14
                    NameWork = "zktSymbolVent0"
                Case 15
                    NameWork = "zktSymbolVent1"
                Case 16
                    NameWork = "zktSymbolVent2"
                Case 17
                    NameWork = "zktLabel"
                Case 0
                    NameWork = "zktBox"
                Case 19
                    NameWork = "zktFillBox"
                Case 24
                    NameWork = "zktBoxNonArea"
                Case 20
                    NameWork = "zktFillBoxRange"
                Case 47
                    NameWork = "zktFillBoxGril"
                Case 21
                    NameWork = "zktFillBoxNetu"
                Case 22
                    NameWork = "zktFillBoxQhi"
                Case 25
                    NameWork = "zktLine"
                Case 18
                    NameWork = "zktPicture"
                Case 26
                    NameWork = "zktText"
                Case 27
                    NameWork = "zktSymbolMainUnit"
                Case 28
                    NameWork = "zktSymbolMainUnit2"
                Case 42
                    NameWork = "zktSymbolJUnit"
                Case 29
                    NameWork = "zktSymbolHoodSp"
                Case 30
                    NameWork = "zktSymbolHoodEx"
                Case 31
                    NameWork = "zktSymbolVentBox"
                Case 32
                    NameWork = "zktSymbolYKan"
                Case 54
                    NameWork = "zktSymbolTYKan"
                Case 48
                    NameWork = "zktSymbolKKan"
                Case 34
                    NameWork = "zktSymbolFloorConnO"
                Case 35
                    NameWork = "zktSymbolFloorConnI"
                Case 36
                    NameWork = "zktSymbolAirOut"
                Case 37
                    NameWork = "zktSymbolAirIn"
                Case 38
                    NameWork = "zktSymbolAirOut2"
                Case 39
                    NameWork = "zktSymbolAirIn2"
                Case 40
                    NameWork = "zktSymbolAirOut3"
                Case 41
                    NameWork = "zktSymbolAirIn3"
                Case 33
                    NameWork = "zktSymbolChanber"
                Case 43
                    NameWork = "zktBezier"
                Case 46
                    NameWork = "zktBezier3"
                Case 49
                    NameWork = "zktSymbolDuctConn"
                Case 50
                    NameWork = "zktSymbolDamper"
                Case 51
                    NameWork = "zktSymbolNano"
                Case 23
                    NameWork = "zktFillBox30"
                Case 53
                    NameWork = "zktAreaBox"
                Case 55
                    NameWork = "zktSymbolAirOutVHS"
                Case 56
                    NameWork = "zktSymbolAirInVHS"
                Case 57
                    NameWork = "zktSymbolAirInKitchen"
                Case 58
                    NameWork = "zktSymbolSensor"
                Case 59
                    NameWork = "zktSymbolSBox"
                Case 60
                    NameWork = "zktSymbolOutdoorUnit"
                Case 61
                    NameWork = "zktSymbolRoofUnit"
                Case 63
                    NameWork = "zktSymbolPACUnit"
                Case 62
                    NameWork = "zktSymbolFloorConnV"
            End Select

            ' A zero in sngValue9 is stored as 1, and this changes the shape itself as well as the
            ' output.
            If zkstmp.sngValue9 = 0 Then zkstmp.sngValue9 = 1
            strTmp = zkstmp.strStrings
            ' The first apostrophe in strStrings is doubled in the written text, so "a'b" becomes
            ' "a''b". The shape's own string stays unchanged.
            i = InStr(strTmp, "'")
            If i > 0 Then
                strTmp = Left(strTmp, i) & "'" & Mid(strTmp, i + 1, Len(strTmp))
            End If

            ' Each field takes its own CRLF-terminated line, in a fixed order. The block starts
            ' with the grid value at row 0, column ZumenID-1, then a literal 2, then the type name
            ' and the string. Together that is 28 lines per shape. Anything that reads the file
            ' depends on this order.
            OutStr = ""
            OutStr = OutStr & frmMain.flexZumen(0, L_W.ZumenID - 1).Value & vbCrLf
            OutStr = OutStr & 2 & vbCrLf
            OutStr = OutStr & NameWork & vbCrLf
            OutStr = OutStr & strTmp & vbCrLf
            OutStr = OutStr & zkstmp.lngValue1 & vbCrLf
            OutStr = OutStr & zkstmp.lngValue2 & vbCrLf
            OutStr = OutStr & zkstmp.lngValue3 & vbCrLf
            OutStr = OutStr & zkstmp.lngValue4 & vbCrLf
            OutStr = OutStr & zkstmp.lngValue5 & vbCrLf
            OutStr = OutStr & zkstmp.lngValue6 & vbCrLf
            OutStr = OutStr & zkstmp.lngValue7 & vbCrLf
            OutStr = OutStr & zkstmp.lngValue8 & vbCrLf
            OutStr = OutStr & zkstmp.sngValue9 & vbCrLf
            OutStr = OutStr & zkstmp.lngGroopNo & vbCrLf
            OutStr = OutStr & zkstmp.lngKikiType & vbCrLf
            OutStr = OutStr & zkstmp.lngDsize & vbCrLf
            OutStr = OutStr & zkstmp.lngDsizePos & vbCrLf
            OutStr = OutStr & zkstmp.strKigou & vbCrLf
            OutStr = OutStr & zkstmp.lngKigouPos & vbCrLf
            OutStr = OutStr & zkstmp.strHinban & vbCrLf
            OutStr = OutStr & zkstmp.lngRoomID & vbCrLf
            OutStr = OutStr & zkstmp.lngRoomIDSub & vbCrLf
            OutStr = OutStr & zkstmp.strColorCodeName & vbCrLf
            OutStr = OutStr & zkstmp.KigouMove & vbCrLf
            OutStr = OutStr & zkstmp.KigouX & vbCrLf
            OutStr = OutStr & zkstmp.KigouY & vbCrLf
            OutStr = OutStr & zkstmp.Scale_S & vbCrLf
            ' Shapes of type 44, and type 0 shapes in group 8888, are built but never written.
            ' They still go through the background-path and sngValue9 changes above.
            If zkstmp.intType = 44 Then
            ElseIf zkstmp.intType = 0 And zkstmp.lngGroopNo = 8888 Then
            Else
                oFileS.Write(OutStr)
            End If
        Next zkstmp

        ' The counter moves on only after the file is closed, so the next snapshot goes to a new
        ' file number.
        oFileS.Close()
        MintUndoCnt = MintUndoCnt + 1
    End Sub
End Module
