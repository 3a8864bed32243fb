' Represents one drawing element on a plan sheet, whose shape kind is the number in intType.
' HitTest, Draw, DrawSelect, GetSizeHandles and GetSizeHandlesPaste each switch on intType and
' hand the work to a helper for that shape kind, so adding a kind means adding a case to every one
' of them. Position is kept in lngValue1 and lngValue2 and size in lngValue5 and lngValue6, in the
' units used by the hit tests. These are passed through m2tX/m2tY (positions) and m2tW/m2tH
' (extents) before anything is drawn. The drawing helpers shown here scale the size fields in
' place and restore them before returning, so the hit tests and handle builders always see the
' unscaled values.
Option Strict Off
Option Explicit On

Imports System.Drawing.Drawing2D
Imports C1.Win.C1FlexGrid

Partial Friend Class Zukei
    '基本項目

    Public intType As Short
    ''' <summary>
    ''' Selection flag kept with the element; nothing in the methods shown here reads or sets it.
    ''' </summary>
    Public blnSelect As Boolean


    ''' <summary>
    ''' Left or centre X of the element; HitTest and the drawing helpers treat lngValue1 and
    ''' lngValue2 together as the anchor point.
    ''' </summary>
    Public lngValue1 As Integer
    Public lngValue2 As Integer
    ''' <summary>
    ''' For type 17 this and lngValue4 give the point the label box is placed beside; DrawColorBox
    ''' uses it as the Win32 colour value of the pen and hatch.
    ''' </summary>
    Public lngValue3 As Integer
    Public lngValue4 As Integer
    ''' <summary>
    ''' Width for box shapes, or the radius/size figure the symbol hit tests derive their bounds
    ''' from.
    ''' </summary>
    Public lngValue5 As Integer
    ''' <summary>
    ''' Height for box shapes; DrawColorBox leaves it unscaled while it scales the width.
    ''' </summary>
    Public lngValue6 As Integer
    Public lngValue7 As Integer
    Public lngValue8 As Integer
    ''' <summary>
    ''' Size ratio multiplied into the width and height when drawing; DrawBox and DrawColorBox
    ''' replace 0 with 1 and keep that change.
    ''' </summary>
    Public sngValue9 As Single
    Public strStrings As String

    '容量計算項目
    Public lngGroopNo As Integer
    Public lngKikiType As Integer
    Public lngDsize As Integer
    Public lngDsizePos As Integer
    Public strKigou As String
    Public lngKigouPos As Integer

    '機器表から読み込む
    Public strHinban As String
    Public lngRoomID As Integer
    Public lngRoomIDSub As Integer
    Public strColorCodeName As String

    Public KigouMove As Integer
    Public KigouX As Integer
    Public KigouY As Integer
    ''' <summary>
    ''' Extra enlargement applied by DrawBox and DrawColorBox only when greater than 1; values of 1
    ''' or below leave the size as is.
    ''' </summary>
    Public Scale_S As Single
    Public leadLoad As AxTalsaZa.AxLEAD
    Public lngBezir3Cnt As Short
    ''' <summary>
    ''' Holds the intType last passed through Draw.
    ''' </summary>
    Public intPreType As Short

    Public intFaceCnt_R As Short
    Public intFaceCnt_L As Short
    Public intFaceCnt_D As Short
    Public intFaceCnt_U As Short
    Public intFaceCnt_C As Short

    Public intZumenID As Short


    Public strKigouBak As String
    Public lngKikiTypeBak As Integer

    ''' <summary>
    ''' Returns True when the click point falls inside the selectable area of this shape kind. Types
    ''' with no case here, such as 1, stay False. The click arguments are only read, even though
    ''' they are passed ByRef.
    ''' </summary>
    Public Function HitTest(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean

        '変数を宣言
        Dim lngAreaX(1) As Integer
        Dim lngAreaY(1) As Integer


        ' Default result for any shape kind that no case below matches.
        HitTest = False

        Select Case intType

            Case 52
                HitTest = HitTestBoxKigou(lngClickX, lngClickY)

            Case 0, 2, 3, 24, 26, 44
                HitTest = HitTestBox(lngClickX, lngClickY)

            Case 19, 20, 47
                HitTest = HitTestFillBox(lngClickX, lngClickY)

            Case 21, 22
                HitTest = HitTestBox2(lngClickX, lngClickY)

            Case 23
                HitTest = HitTestBox30(lngClickX, lngClickY)

            Case 51
                ' Square of side lngValue5 centred on the anchor; with centre (100,200) and
                ' lngValue5 = 40 the area is X 80..120, Y 180..220. The division yields a Double,
                ' which is rounded back to Integer on assignment.
                lngAreaX(0) = lngValue1 - lngValue5 / 2
                lngAreaY(0) = lngValue2 - lngValue5 / 2
                lngAreaX(1) = lngValue1 + lngValue5 / 2
                lngAreaY(1) = lngValue2 + lngValue5 / 2
                ' Bounds are inclusive on all four sides. And evaluates every comparison, not only
                ' up to the first false one.
                If lngAreaX(0) <= lngClickX And lngClickX <= lngAreaX(1) And lngAreaY(0) <= lngClickY And lngClickY <= lngAreaY(1) Then
                    HitTest = True
                End If

            Case 27, 28, 42
                HitTest = HitTestBox3(lngClickX, lngClickY)

            Case 5, 6, 9, 10, 11, 12, 13, 14, 15, 16, _
                 29, 30, 31, 33

                HitTest = HitTestSymbolFan(lngClickX, lngClickY)


            Case 7, 8, _
                 34, 35, 36, 37, _
                 38, 39, 40, 41

                ' Square inscribed in a circle of radius lngValue5: half side = r·sin 45° ≈
                ' 0.7071·r. With centre (0,0) and r = 100 the half side is 70.71, which rounds to
                ' an area of -71..71 on both axes.
                lngAreaX(0) = lngValue1 - lngValue5 * Math.Sin(Math.PI / 4)
                lngAreaY(0) = lngValue2 - lngValue5 * Math.Sin(Math.PI / 4)
                lngAreaX(1) = lngValue1 + lngValue5 * Math.Sin(Math.PI / 4)
                lngAreaY(1) = lngValue2 + lngValue5 * Math.Sin(Math.PI / 4)

                If lngAreaX(0) <= lngClickX And lngClickX <= lngAreaX(1) And lngAreaY(0) <= lngClickY And lngClickY <= lngAreaY(1) Then
                    HitTest = True
                End If

            Case 55, 56

                HitTest = HitTestFillBox(lngClickX, lngClickY)

            Case 57

                HitTest = HitTestFillBox(lngClickX, lngClickY)

            Case 58

                    HitTest = HitTestSymbolFan(lngClickX, lngClickY)

            Case 59

                HitTest = HitTestBox3(lngClickX, lngClickY)

            Case 60

                HitTest = HitTestBox3(lngClickX, lngClickY)

            Case 61

                HitTest = HitTestSymbolFan(lngClickX, lngClickY)

            Case 63

                HitTest = HitTestBox3(lngClickX, lngClickY)

            Case 17

                ' The label box sits on the side of the point away from the anchor. Its top is
                ' m2b(10) above lngValue4, and it is lngValue5 wide and lngValue6 high. With
                ' lngValue3 = 500 and lngValue1 = 300 the box spans X 500+m2b(10) to
                ' 500+m2b(10)+lngValue5. With lngValue3 = 100 it would end at 100−m2b(10).
                If lngValue3 >= lngValue1 Then
                    lngAreaX(0) = lngValue3 + m2b(10)
                    lngAreaY(0) = lngValue4 - m2b(10)
                    lngAreaX(1) = lngValue3 + m2b(10) + lngValue5
                    lngAreaY(1) = lngValue4 - m2b(10) + lngValue6
                Else
                    lngAreaX(0) = lngValue3 - m2b(10) - lngValue5
                    lngAreaY(0) = lngValue4 - m2b(10)
                    lngAreaX(1) = lngValue3 - m2b(10)
                    lngAreaY(1) = lngValue4 - m2b(10) + lngValue6
                End If

                If lngAreaX(0) <= lngClickX And lngClickX <= lngAreaX(1) And lngAreaY(0) <= lngClickY And lngClickY <= lngAreaY(1) Then
                    HitTest = True
                Else
                    ' A click outside the label box is still tested against the line, so both the
                    ' box and its line select the element.
                    HitTest = HitTestLine(lngClickX, lngClickY)
                End If

            Case 25

                HitTest = HitTestLine(lngClickX, lngClickY)


            Case 4, 18
                HitTest = HitTestBox(lngClickX, lngClickY)



            Case 32, 48
                HitTest = HitTestBox2(lngClickX, lngClickY)

            Case 54
                HitTest = HitTestBox2(lngClickX, lngClickY)

            Case 43
                HitTest = HitTestBezier(lngClickX, lngClickY)

            Case 46
                HitTest = HitTestBezier3(lngClickX, lngClickY)

            Case 49
                HitTest = HitTestSymbolFan(lngClickX, lngClickY)

            Case 50
                ' Flat rectangle around the anchor: half width 0.8·r·sin 45°, half height
                ' (r/3)·sin 45°. For r = 90 that is about ±50.9 by ±21.2, stored rounded as ±51 by
                ' ±21.
                lngAreaX(0) = lngValue1 - (lngValue5 * 0.8) * Math.Sin(Math.PI / 4)
                lngAreaY(0) = lngValue2 - (lngValue5 / 3) * Math.Sin(Math.PI / 4)
                lngAreaX(1) = lngValue1 + (lngValue5 * 0.8) * Math.Sin(Math.PI / 4)
                lngAreaY(1) = lngValue2 + (lngValue5 / 3) * Math.Sin(Math.PI / 4)

                If lngAreaX(0) <= lngClickX And lngClickX <= lngAreaX(1) And lngAreaY(0) <= lngClickY And lngClickY <= lngAreaY(1) Then
                    HitTest = True
                End If

            Case 53
                HitTest = HitTestBezier(lngClickX, lngClickY)

            Case 62
                HitTest = HitTestSymbolFan(lngClickX, lngClickY)

        End Select
    End Function

    ''' <summary>
    ''' Paints the element onto the given device context by choosing the drawing routine for
    ''' intType. Unlisted types paint nothing.
    ''' </summary>
    Public Sub Draw(ByRef hdc As Integer)

        Dim PolyPoint(100) As POINTAPI


        Select Case intType

            Case 0
                DrawBox(hdc)

            Case 52
                DrawKigouMoveBox(hdc)

            Case 1, 2, 44
                DrawColorBox(hdc)

            Case 3
                DrawColorBox2(hdc)

            Case 5
                DrawSymbolFan(hdc)

            Case 6
                DrawSymbolFan2(hdc)

            Case 7
                DrawSymbolFan3(hdc)

            Case 8
                DrawSymbolFan4(hdc)

            Case 9
                DrawSymbolFan5(hdc)

            Case 10
                DrawSymbolHoodEx(hdc)

            Case 11
                DrawSymbolHoodSp(hdc)

            Case 12
                DrawSymbolHoodQhi(hdc)

            Case 23
                DrawFillBox30(hdc)

            Case 51
                DrawSymbolNano(hdc)

            Case 13
                DrawSymbolFan9(hdc)

            Case 14, 15, 16
                DrawSymbolVent(hdc)

            Case 24
                DrawBox3(hdc)

            Case 17
                DrawLabelBox(hdc)

            Case 4, 18
                DrawPictureRectangle(hdc)

            Case 19, 20, 47

                DrawFillBox(hdc)
            Case 21, 22
                DrawFillBoxNetu(hdc)

            Case 25
                DrawLine(hdc)

            Case 26
                DrawTextRectangle(hdc)

            Case 27, 28, 42
                DrawSymbolMainUnit(hdc)

            Case 29
                DrawSymbolHoodSp(hdc)

            Case 30
                DrawSymbolHoodEx(hdc)

            Case 31
                DrawSymbolVentBox(hdc)

            Case 32
                DrawSymbolYKan(hdc)

            Case 48
                DrawSymbolKKan(hdc)

            Case 54
                DrawSymbolTYKan(hdc)

            Case 34
                ' Paired types share one routine and differ only in the "Out"/"In" argument, as do
                ' 36–41 and 55/56 below.
                DrawSymbolFloorConn(hdc, "Out")

            Case 35
                DrawSymbolFloorConn(hdc, "In")

            Case 49
                DrawSymbolDuctConn(hdc)

            Case 36
                DrawSymbolAir(hdc, "Out")

            Case 37
                DrawSymbolAir(hdc, "In")

            Case 38
                DrawSymbolAir2(hdc, "Out")

            Case 39
                DrawSymbolAir2(hdc, "In")

            Case 40
                DrawSymbolAir3(hdc, "Out")

            Case 41
                DrawSymbolAir3(hdc, "In")

            Case 33
                DrawSymbolChanber(hdc)

            Case 43
                DrawBezier(hdc)

            Case 46
                DrawBezier3(hdc)

            Case 50
                DrawSymbolDamper(hdc)

            Case 53
                DrawBezier(hdc)

            Case 55
                DrawSymbolAirVHS(hdc, "Out")

            Case 56
                DrawSymbolAirVHS(hdc, "In")

            Case 57
                DrawSymbolAirKitchen(hdc, "In")

            Case 58
                DrawSymbolSensor(hdc)

            Case 59
                DrawSymbolSBox(hdc)

            Case 60
                DrawSymbolOutdoorUnit(hdc)

            Case 61
                DrawSymbolNano(hdc)

            Case 63
                DrawSymbolPAC(hdc)

            Case 62
                DrawSymbolFloorConnV(hdc)
        End Select

        ' Recorded after the Select, so it is updated even when no case matched.
        intPreType = intType

    End Sub


    ''' <summary>
    ''' Draws a small marker at every size handle of the element. The handle set comes from the same
    ''' kind of dispatch as GetSizeHandles, but types 57 and 59 use the fill-box handles here.
    ''' Marker colour depends on the handle's strType: Fixed is white, Control and Connect are red,
    ''' and others are black. For type 52 the Fixed and other handles are white and each gets two
    ''' markers.
    ''' </summary>
    Public Sub DrawSelect(ByRef hdc As Integer)

        Dim colSizeHandles As Collection
        Dim objSizeHandle As SizeHandle


        ' A fresh collection on each call keeps handles from an earlier paint from being drawn
        ' again.
        colSizeHandles = New Collection

        Select Case intType

            Case 52
                Call GetSizeHandlesKigouBox(colSizeHandles)

            Case 0, 2, 3, 24, 44
                Call GetSizeHandlesBox(colSizeHandles)

            Case 19, 20, 47
                Call GetSizeHandlesFillBox(colSizeHandles)

            Case 27, 28, 42
                Call GetSizeHandlesMainUnit(colSizeHandles)

            Case 21, 22
                Call GetSizeHandlesBoxYaji(colSizeHandles)

            Case 23
                Call GetSizeHandlesBox30(colSizeHandles)

            Case 51
                Call GetSizeHandlesSymbolNano(colSizeHandles)

            Case 5, 6, 9, 10, 11, 12, 13, 14, 15, 16, _
                 29, 30, 31, _
                 33

                Call GetSizeHandlesSymbolFan(colSizeHandles)

            Case 7, 8, _
                 34, 35, 36, 37, _
                 38, 39, _
                 40, 41

                Call GetSizeHandlesSymbolFan2(colSizeHandles)

            Case 55, 56

                Call GetSizeHandlesFillBox(colSizeHandles)

            Case 57

                Call GetSizeHandlesFillBox(colSizeHandles)

            Case 58
                Call GetSizeHandlesSymbolFan(colSizeHandles)

            Case 59
                Call GetSizeHandlesFillBox(colSizeHandles)

            Case 60
                Call GetSizeHandlesFillBox(colSizeHandles)

            Case 61
                Call GetSizeHandlesSymbolNano(colSizeHandles)

            Case 63
                Call GetSizeHandlesMainUnit(colSizeHandles)

            Case 17

                Call GetSizeHandlesLabelBox(colSizeHandles)

            Case 4, 18

                Call GetSizeHandlesPictureRectangle(colSizeHandles)

            Case 25
                Call GetSizeHandlesLine(colSizeHandles)

            Case 26
                Call GetSizeHandlesTextRectangle(colSizeHandles)

            Case 32, 48
                Call GetSizeHandlesYKan(colSizeHandles)

            Case 54
                Call GetSizeHandlesTYKan(colSizeHandles)

            Case 43
                Call GetSizeHandlesBezier(colSizeHandles)

            Case 46
                Call GetSizeHandlesBezier3(colSizeHandles)

            Case 49
                Call GetSizeHandlesSymbolFan(colSizeHandles)

            Case 50
                Call GetSizeHandlesSymbolFan(colSizeHandles)

            Case 53
                Call GetSizeHandlesBezier(colSizeHandles)

            Case 62
                Call GetSizeHandlesSymbolFan(colSizeHandles)

        End Select


        For Each objSizeHandle In colSizeHandles
            Select Case objSizeHandle.strType
                Case "Fixed"
                    Select Case intType
                        Case 52
                            ' For type 52 a second marker is drawn from the same handle
                            ' coordinates, mapped through m2tW/m2tH rather than m2tX/m2tY.
                            Call DrawSelectingBox(hdc, m2tX((objSizeHandle.lngX)), m2tY((objSizeHandle.lngY)), RGB(255, 255, 255))
                            Call DrawSelectingBox(hdc, m2tW((objSizeHandle.lngX)), m2tH((objSizeHandle.lngY)), RGB(255, 255, 255))
                        Case Else
                            Call DrawSelectingBox(hdc, m2tX((objSizeHandle.lngX)), m2tY((objSizeHandle.lngY)), RGB(255, 255, 255))

                    End Select

                Case "Control"
                    Call DrawSelectingBox(hdc, m2tX((objSizeHandle.lngX)), m2tY((objSizeHandle.lngY)), RGB(255, 0, 0))

                Case "Connect"
                    Call DrawSelectingBox(hdc, m2tX((objSizeHandle.lngX)), m2tY((objSizeHandle.lngY)), RGB(255, 0, 0))

                Case Else

                    Select Case intType
                        Case 52
                            Call DrawSelectingBox(hdc, m2tX((objSizeHandle.lngX)), m2tY((objSizeHandle.lngY)), RGB(255, 255, 255))
                            Call DrawSelectingBox(hdc, m2tW((objSizeHandle.lngX)), m2tH((objSizeHandle.lngY)), RGB(255, 255, 255))
                        Case Else
                            Call DrawSelectingBox(hdc, m2tX((objSizeHandle.lngX)), m2tY((objSizeHandle.lngY)), RGB(0, 0, 0))

                    End Select


            End Select
        Next


    End Sub


    ''' <summary>
    ''' Appends this element's handles to the caller's collection without clearing it. For type 57
    ''' the handles come from the main-unit builder and for 59 from the symbol-fan builder, unlike
    ''' DrawSelect. Handles marked Fixed are dropped, except for type 52, where they are re-added
    ''' after all the others.
    ''' </summary>
    Public Sub GetSizeHandles(ByRef colSizeHandles As Collection)

        Dim colCollection As Collection
        Dim objSizeHandle As SizeHandle

        colCollection = New Collection

        Select Case intType

            Case 52
                Call GetSizeHandlesKigouBox(colCollection)

            Case 0, 2, 3, 24, 44
                Call GetSizeHandlesBox(colCollection)

            Case 19, 20, 47
                Call GetSizeHandlesFillBox(colCollection)

            Case 21, 22
                Call GetSizeHandlesBoxYaji(colCollection)

            Case 27, 28, 42
                Call GetSizeHandlesMainUnit(colCollection)

            Case 23
                Call GetSizeHandlesBox30(colCollection)

            Case 51
                Call GetSizeHandlesSymbolNano(colCollection)

            Case 5, 6, 9, 10, 11, 12, 13, 14, 15, 16, _
                 29, 30, 31
                Call GetSizeHandlesSymbolFan(colCollection)

            Case 33
                Call GetSizeHandlesSymbolFan(colCollection)

            Case 7, 8, _
                 34, 35, 36, 37, _
                 38, 39, _
                 40, 41

                Call GetSizeHandlesSymbolFan2(colCollection)

            Case 55, 56
                Call GetSizeHandlesFillBox(colCollection)

            Case 57
                Call GetSizeHandlesMainUnit(colCollection)

            Case 58
                Call GetSizeHandlesSymbolFan(colCollection)

            Case 59
                Call GetSizeHandlesSymbolFan(colCollection)

            Case 60
                Call GetSizeHandlesFillBox(colCollection)

            Case 61
                Call GetSizeHandlesSymbolNano(colCollection)

            Case 63
                Call GetSizeHandlesMainUnit(colCollection)

            Case 17
                Call GetSizeHandlesLabelBox(colCollection)

            Case 4, 18
                Call GetSizeHandlesPictureRectangle(colCollection)

            Case 25
                Call GetSizeHandlesLine(colCollection)

            Case 26
                Call GetSizeHandlesTextRectangle(colCollection)

            Case 32, 48
                Call GetSizeHandlesYKan(colCollection)

            Case 54
                Call GetSizeHandlesTYKan(colCollection)

            Case 43
                Call GetSizeHandlesBezier(colCollection)

            Case 46
                Call GetSizeHandlesBezier3(colCollection)

            Case 49
                Call GetSizeHandlesSymbolFan(colCollection)

            Case 50
                Call GetSizeHandlesSymbolFan(colCollection)

            Case 53
                Call GetSizeHandlesBezier(colCollection)

            Case 62
                Call GetSizeHandlesSymbolFan(colCollection)

        End Select

        ' First pass keeps every non-Fixed handle in the order the builder produced them. With
        ' builder output [Fixed A, Size B, Control C], a type 52 element ends up as B, C, A, and
        ' any other type as B, C.
        For Each objSizeHandle In colCollection

            If objSizeHandle.strType <> "Fixed" Then
                colSizeHandles.Add(objSizeHandle)
            End If

        Next

        If intType = 52 Then
            For Each objSizeHandle In colCollection
                If objSizeHandle.strType = "Fixed" Then
                    colSizeHandles.Add(objSizeHandle)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Same dispatch as GetSizeHandles except type 57, which uses the fill-box builder. Every
    ''' handle is copied in builder order, Fixed ones included, and appended to the caller's
    ''' collection.
    ''' </summary>
    Public Sub GetSizeHandlesPaste(ByRef colSizeHandles As Collection)

        Dim colCollection As Collection
        Dim objSizeHandle As SizeHandle

        colCollection = New Collection

        Select Case intType

            Case 52
                Call GetSizeHandlesKigouBox(colCollection)

            Case 0, 2, 3, 24, 44
                Call GetSizeHandlesBox(colCollection)

            Case 19, 20, 47
                Call GetSizeHandlesFillBox(colCollection)

            Case 21, 22
                Call GetSizeHandlesBoxYaji(colCollection)

            Case 27, 28, 42
                Call GetSizeHandlesMainUnit(colCollection)

            Case 23
                Call GetSizeHandlesBox30(colCollection)

            Case 51
                Call GetSizeHandlesSymbolNano(colCollection)

            Case 5, 6, 9, 10, 11, 12, 13, 14, 15, 16, _
                 29, 30, 31
                Call GetSizeHandlesSymbolFan(colCollection)

            Case 33
                Call GetSizeHandlesSymbolFan(colCollection)

            Case 7, 8, _
                 34, 35, 36, 37, _
                 38, 39, _
                 40, 41

                Call GetSizeHandlesSymbolFan2(colCollection)

            Case 55, 56

                Call GetSizeHandlesFillBox(colCollection)

            Case 57

                Call GetSizeHandlesFillBox(colCollection)

            Case 58

                Call GetSizeHandlesSymbolFan(colCollection)

            Case 59

                Call GetSizeHandlesSymbolFan(colCollection)

            Case 60

                Call GetSizeHandlesFillBox(colCollection)

            Case 61
                Call GetSizeHandlesSymbolNano(colCollection)

            Case 63
                Call GetSizeHandlesMainUnit(colCollection)

            Case 17

                Call GetSizeHandlesLabelBox(colCollection)

            Case 4, 18

                Call GetSizeHandlesPictureRectangle(colCollection)

            Case 25
                Call GetSizeHandlesLine(colCollection)

            Case 26
                Call GetSizeHandlesTextRectangle(colCollection)


            Case 32, 48
                Call GetSizeHandlesYKan(colCollection)

            Case 54
                Call GetSizeHandlesTYKan(colCollection)

            Case 43
                Call GetSizeHandlesBezier(colCollection)

            Case 46
                Call GetSizeHandlesBezier3(colCollection)

            Case 49
                Call GetSizeHandlesSymbolFan(colCollection)

            Case 50
                Call GetSizeHandlesSymbolFan(colCollection)

            Case 53
                Call GetSizeHandlesBezier(colCollection)

            Case 62
                Call GetSizeHandlesSymbolFan(colCollection)

        End Select


        For Each objSizeHandle In colCollection


            colSizeHandles.Add(objSizeHandle)


        Next

    End Sub

    ''' <summary>
    ''' Draws the element's outline as a 1-pixel rectangle, starting at the anchor corner. The width
    ''' and height are scaled for the drawing and then restored.
    ''' </summary>
    Private Sub DrawBox(ByRef hdc As Integer)

        Dim myPen As Integer
        Dim prePen As Integer
        Dim pointAPIW As POINTAPI

        Dim lngValue5Bak As Integer
        Dim lngValue6Bak As Integer

        ' The size fields are overwritten with scaled values below; these copies restore them at
        ' the end, so the hit tests and handle builders keep working on unscaled sizes.
        lngValue5Bak = lngValue5
        lngValue6Bak = lngValue6

        '↓比率を計算
        If sngValue9 = 0 Then sngValue9 = 1
        ' Ratio first, then Scale_S. Width 200 with sngValue9 = 1.5 becomes 300, and Scale_S = 2
        ' makes it 600. Each assignment back to Integer rounds, so 201 × 1.5 = 301.5 becomes 302.
        lngValue5 = lngValue5 * sngValue9
        lngValue6 = lngValue6 * sngValue9

        '↓Scaleを計算
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue6 = lngValue6 * Scale_S
        End If

        ' With the mouse line-draw flag set, no pen is made and whatever pen the device context
        ' already holds is used. The same flag decides below whether a pen is restored and
        ' deleted, so the two checks must stay matched.
        If gintLineDraw_Mouse = 1 Then


        Else
            myPen = CreatePen(PS_SOLID, 1, RGB(0, 0, 0))
            prePen = SelectObject(hdc, myPen)
        End If

        ' The outline is drawn clockwise from the top-left corner and ends back at it, closing the
        ' rectangle.
        MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), pointAPIW)
        LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2))
        LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2) + m2tH(lngValue6))
        LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2) + m2tH(lngValue6))
        LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2))

        If gintLineDraw_Mouse = 1 Then

        Else
            ' The previous pen is put back before the created one is deleted, so the device
            ' context never holds a deleted pen.
            SelectObject(hdc, prePen)
            DeleteObject(myPen)
        End If

        lngValue5 = lngValue5Bak
        lngValue6 = lngValue6Bak


    End Sub

    ''' <summary>
    ''' Draws a rectangle outline with the pen colour held in lngValue3, then lays a horizontal
    ''' hatch in a matching colour over the same area. The hatch is painted through a Graphics taken
    ''' from the picture control of the selected tab, not through hdc. Only the width is scaled, by
    ''' sngValue9 and by Scale_S when above 1; the height lngValue6 is used as stored.
    ''' </summary>
    Private Sub DrawColorBox(ByRef hdc As Integer)

        Dim myPen As Integer
        Dim prePen As Integer
        Dim sColor As System.Drawing.Color
        Dim hatchBrush As System.Drawing.Drawing2D.HatchBrush
        Dim g As Graphics
        Dim intID As Short
        Dim pointAPIW As POINTAPI
        Dim lngValue5Bak As Integer

        lngValue5Bak = lngValue5

        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        ' lngValue3 is used directly as the Win32 colour of the outline pen.
        myPen = CreatePen(PS_SOLID, 1, lngValue3)
        prePen = SelectObject(hdc, myPen)

        MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), pointAPIW)
        LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2))
        LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2) + m2tH(lngValue6))
        LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2) + m2tH(lngValue6))
        LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2))

        ' Only four colour values are translated for the hatch. For any other value sColor stays
        ' the default, empty Color.
        Select Case lngValue3
            Case RGB(0, 255, 255) 'シアン
                sColor = System.Drawing.Color.Cyan
            Case RGB(255, 0, 0) '赤
                sColor = System.Drawing.Color.Red
            ' Color.Green converts to the OLE value of (0,128,0), so it does not clash with
            ' RGB(0,255,0), which maps to LightGreen.
            Case System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Green) '緑
                sColor = System.Drawing.Color.Green
            Case RGB(0, 255, 0) 'ライトグリーン
                sColor = System.Drawing.Color.LightGreen
        End Select

        hatchBrush = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Horizontal, sColor, System.Drawing.Color.Transparent)

        ' The tab index selects which picture control receives the hatch. The fill therefore lands
        ' on whichever tab is showing when this runs.
        intID = frmMain.TabControl.SelectedIndex

        g = frmMain.leadMain(intID).CreateGraphics()

        ' The hatch covers the same scaled rectangle as the outline; Transparent as the background
        ' colour leaves the gaps between hatch lines unpainted.
        g.FillRectangle(hatchBrush, m2tX(lngValue1), m2tY(lngValue2), m2tW(lngValue5), m2tH(lngValue6))

        ' The Graphics and brush are released here. The GDI pen is handled separately afterwards
        ' by restoring the old pen and then deleting the new one.
        g.Dispose()
        hatchBrush.Dispose()

        SelectObject(hdc, prePen)
        DeleteObject(myPen)

        ' Only the width was scaled, so only the width is restored; sngValue9 keeps any 0→1
        ' change.
        lngValue5 = lngValue5Bak

    End Sub



End Class
