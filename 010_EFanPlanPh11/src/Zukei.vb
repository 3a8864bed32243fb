' Zukei holds the state of one drawing element in public fields, and intType selects how each
' public method treats it. HitTest, Draw, DrawSelect, GetSizeHandles and GetSizeHandlesPaste each
' branch on intType and pass the work to a per-type helper. Handle methods fill a local Collection
' of SizeHandle objects and then either draw those handles or copy them into the caller's
' collection. Draw first checks the group number against the global legend flags and may return
' before drawing anything. DrawBox changes lngValue5 and lngValue6 for the time it draws and puts
' the saved values back at the end.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports AxTalsaZa
Partial Friend Class Zukei

    ''' <summary>
    ''' Every dispatch method below branches on this value, and Draw also checks it for 44 when
    ''' deciding whether to skip a shape. A value with no branch gives False from HitTest, draws
    ''' nothing and produces no handles.
    ''' </summary>
    Public intType As Short                        '図形種類
    Public blnSelect As Boolean                    '選択(true),非選択(false)
    Public lngValue1 As Integer                    '左上X座標
    Public lngValue2 As Integer                    '左上Y座標
    Public lngValue3 As Integer                    '右下X座標
    Public lngValue4 As Integer                    '右下Y座標
    ''' <summary>
    ''' HitTest uses this as the side or radius basis for several symbol types (51, 50, and
    ''' 7/8/34–41), and DrawBox scales it only while it draws.
    ''' </summary>
    Public lngValue5 As Integer                    '幅
    Public lngValue6 As Integer                    '高さ
    Public lngValue7 As Integer                    '角度
    Public lngValue8 As Integer                    'ハンドル種類ファンアイコン(256)e
    ''' <summary>
    ''' DrawBox uses this as a multiplier on width and height. A zero is rewritten to 1 and kept, so
    ''' after the first DrawBox call the field is never left at 0.
    ''' </summary>
    Public sngValue9 As Single                     '拡大率ハンドルアイコンの位置
    Public strStrings As String                    '文字列
    ''' <summary>
    ''' Draw compares this with 2000 and with the range 1–400 to decide whether the shape is shown
    ''' under the current legend settings.
    ''' </summary>
    Public lngGroopNo As Integer                   'グループＮＯ

    Public lngKikiType As Integer                  '機器タイプ

    Public lngDsize As Integer                     '枝寸法
    Public lngDsizePos As Integer

    Public strKigou As String                      '記号
    Public lngKigouPos As Integer

    Public strHinban As String

    Public lngRoomID As Integer
    Public lngRoomIDSub As Integer

    Public strColorCodeName As String

    Public KigouMove As Integer

    Public KigouX As Integer
    Public KigouY As Integer

    ''' <summary>
    ''' DrawBox applies this as a second multiplier only when it is greater than 1, so values of 1
    ''' or less leave the size unchanged.
    ''' </summary>
    Public Scale_S As Single
    Public leadLoad As AxLEAD
    Public lngBezir3Cnt As Short
    ''' <summary>
    ''' Draw sets this to intType only after a shape has actually gone through the drawing dispatch.
    ''' A shape skipped by the group filter keeps its old value.
    ''' </summary>
    Public intPreType As Short

    Public intFaceCnt_R As Short  '20160805 add
    Public intFaceCnt_L As Short  '20160805 add
    Public intFaceCnt_D As Short  '20160805 add
    Public intFaceCnt_U As Short  '20160805 add
    Public intFaceCnt_C As Short
    Public intZumenID As Short

    Public strKigouBak As String
    Public lngKikiTypeBak As Integer

    ''' <summary>
    ''' Every rectangle test below is inclusive on all four edges. Fractional half-sizes go through
    ''' CInt, which rounds halves to even.
    ''' </summary>
    Public Function HitTest(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean
        Dim blnRet As Boolean
        Dim lngX(1) As Integer
        Dim lngY(1) As Integer
        blnRet = False

        Select Case intType
            Case 52
                blnRet = HitTestBoxKigou(lngClickX, lngClickY)
            Case 0, 2, 3, 24, 26, 44
                blnRet = HitTestBox(lngClickX, lngClickY)
            Case 19, 20, 47
                blnRet = HitTestFillBox(lngClickX, lngClickY)
            Case 21, 22
                blnRet = HitTestBox2(lngClickX, lngClickY)
            Case 23
                blnRet = HitTestBox30(lngClickX, lngClickY)
            Case 51
                ' Case 51 tests a square of side lngValue5 centred on (lngValue1, lngValue2). For
                ' example, with lngValue1=100 and lngValue5=41, x runs from CInt(79.5)=80 to
                ' CInt(120.5)=120.
                lngX(0) = CInt(lngValue1 - lngValue5 / 2)
                lngY(0) = CInt(lngValue2 - lngValue5 / 2)
                lngX(1) = CInt(lngValue1 + lngValue5 / 2)
                lngY(1) = CInt(lngValue2 + lngValue5 / 2)
                If lngX(0) <= lngClickX And lngClickX <= lngX(1) And lngY(0) <= lngClickY And lngClickY <= lngY(1) Then
                    blnRet = True
                End If
            Case 27, 28, 42
                blnRet = HitTestBox3(lngClickX, lngClickY)
            Case 5, 6, 9, 10, 11, 12, 13, 14, 15, 16, 29, 30, 31, 33
                blnRet = HitTestSymbolFan(lngClickX, lngClickY)
            Case 7, 8, 34, 35, 36, 37, 38, 39, 40, 41
                ' Math.Sin(0.785398) is about 0.7071, the sine of roughly a quarter pi, so the
                ' half-size is about 0.71×lngValue5. With lngValue1=100 and lngValue5=100 the x
                ' range is 29 to 171.
                lngX(0) = CInt(lngValue1 - lngValue5 * Math.Sin(0.785398))
                lngY(0) = CInt(lngValue2 - lngValue5 * Math.Sin(0.785398))
                lngX(1) = CInt(lngValue1 + lngValue5 * Math.Sin(0.785398))
                lngY(1) = CInt(lngValue2 + lngValue5 * Math.Sin(0.785398))
                If lngX(0) <= lngClickX And lngClickX <= lngX(1) And lngY(0) <= lngClickY And lngClickY <= lngY(1) Then
                    blnRet = True
                End If
            Case 55, 56
                blnRet = HitTestFillBox(lngClickX, lngClickY)
            Case 57
                blnRet = HitTestFillBox(lngClickX, lngClickY)
            Case 58
                blnRet = HitTestSymbolFan(lngClickX, lngClickY)
            Case 59
                blnRet = HitTestBox3(lngClickX, lngClickY)
            Case 60
                blnRet = HitTestBox3(lngClickX, lngClickY)
            Case 61
                blnRet = HitTestSymbolFan(lngClickX, lngClickY)
            Case 63
                blnRet = HitTestBox3(lngClickX, lngClickY)
            Case 17
                ' Type 17 places its label rectangle on the side the line points to. If lngValue3
                ' >= lngValue1 the box starts m2b(10) to the right of (lngValue3, lngValue4),
                ' otherwise it ends m2b(10) to its left. In both cases its top is m2b(10) above
                ' lngValue4, and lngValue5 and lngValue6 give its size.
                If lngValue3 >= lngValue1 Then
                    lngX(0) = lngValue3 + m2b(10)
                    lngY(0) = lngValue4 - m2b(10)
                    lngX(1) = lngValue3 + m2b(10) + lngValue5
                    lngY(1) = lngValue4 - m2b(10) + lngValue6
                Else
                    lngX(0) = lngValue3 - m2b(10) - lngValue5
                    lngY(0) = lngValue4 - m2b(10)
                    lngX(1) = lngValue3 - m2b(10)
                    lngY(1) = lngValue4 - m2b(10) + lngValue6
                End If
                ' A click outside the label rectangle still counts as a hit if it lands on the
                ' line itself, so one test covers both parts of type 17.
                If lngX(0) <= lngClickX And lngClickX <= lngX(1) And lngY(0) <= lngClickY And lngClickY <= lngY(1) Then
                    blnRet = True
                Else
                    blnRet = HitTestLine(lngClickX, lngClickY)
                End If
            Case 25
                blnRet = HitTestLine(lngClickX, lngClickY)
            Case 4, 18
                blnRet = HitTestBox(lngClickX, lngClickY)
            Case 32, 48
                blnRet = HitTestBox2(lngClickX, lngClickY)
            Case 54
                blnRet = HitTestBox2(lngClickX, lngClickY)
            Case 43
                blnRet = HitTestBezier(lngClickX, lngClickY)
            Case 46
                blnRet = HitTestBezier3(lngClickX, lngClickY)
            Case 49
                blnRet = HitTestSymbolFan(lngClickX, lngClickY)
            Case 50
                ' Type 50 uses a flatter box: half-width 0.8×lngValue5×0.7071 and half-height
                ' lngValue5/3×0.7071. With lngValue5=90 that gives about ±51 in x and ±21 in y
                ' around (lngValue1, lngValue2).
                lngX(0) = CInt(lngValue1 - lngValue5 * 0.8 * Math.Sin(0.785398))
                lngY(0) = CInt(lngValue2 - lngValue5 / 3 * Math.Sin(0.785398))
                lngX(1) = CInt(lngValue1 + lngValue5 * 0.8 * Math.Sin(0.785398))
                lngY(1) = CInt(lngValue2 + lngValue5 / 3 * Math.Sin(0.785398))
                If lngX(0) <= lngClickX And lngClickX <= lngX(1) And lngY(0) <= lngClickY And lngClickY <= lngY(1) Then
                    blnRet = True
                End If
            Case 53
                blnRet = HitTestBezier(lngClickX, lngClickY)
            Case 62
                blnRet = HitTestSymbolFan(lngClickX, lngClickY)
        End Select

        Return blnRet
    End Function

    ''' <summary>
    ''' Filtering happens before dispatch, and the outcome depends on the pair
    ''' gintHanreiBunri/gintHanreiDisp. With (0, any) only group 2000 is hidden. With (1,0) groups
    ''' 1–400 and 2000 are hidden. With (1,1) only those groups are shown, plus any type-44 shape.
    ''' With any other pair nothing is filtered.
    ''' </summary>
    Public Sub Draw(ByRef hdc As Integer)
        Select Case gintHanreiBunri
            Case 0
                If lngGroopNo = 2000 Then
                    Debug.Print(CStr(lngGroopNo))
                    Exit Sub
                End If
            Case 1
                Select Case gintHanreiDisp
                    Case 0
                        Select Case lngGroopNo
                            Case 1 To 400, 2000
                                Debug.Print(CStr(lngGroopNo))
                                Exit Sub
                        End Select
                    Case 1
                        Select Case lngGroopNo
                            Case 1 To 400, 2000
                            Case Else
                                ' In this mode a type-44 shape is drawn whatever its group number,
                                ' while every other shape outside 1–400 and 2000 is skipped.
                                If intType <> 44 Then
                                    Debug.Print(CStr(lngGroopNo))
                                    Exit Sub
                                End If
                        End Select
                End Select
        End Select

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
            ' Types 29 and 30 reuse the hood drawers of types 11 and 10, type 61 reuses the
            ' type-51 drawer, and type 53 reuses the type-43 Bezier drawer.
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
                ' The string argument picks the flow direction for drawers shared by an In/Out
                ' pair. Type 57 always passes "In".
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

        ' This line is also reached for types with no drawing branch, so intPreType follows
        ' intType even when nothing was drawn.
        intPreType = intType
    End Sub

    ''' <summary>
    ''' Handles are built fresh on each call into a local collection and then painted one by one.
    ''' The builder chosen for types 57 and 59 here is GetSizeHandlesFillBox, which differs from the
    ''' builder GetSizeHandles uses for them, so the handles painted and the handles returned for
    ''' these types can come from different helpers.
    ''' </summary>
    Public Sub DrawSelect(ByRef hdc As Integer)
        Dim colHandles As New Collection

        Select Case intType
            Case 52
                GetSizeHandlesKigouBox(colHandles)
            Case 0, 2, 3, 24, 44
                GetSizeHandlesBox(colHandles)
            Case 19, 20, 47
                GetSizeHandlesFillBox(colHandles)
            Case 27, 28, 42
                GetSizeHandlesMainUnit(colHandles)
            Case 21, 22
                GetSizeHandlesBoxYaji(colHandles)
            Case 23
                GetSizeHandlesBox30(colHandles)
            Case 51
                GetSizeHandlesSymbolNano(colHandles)
            Case 5, 6, 9, 10, 11, 12, 13, 14, 15, 16, 29, 30, 31, 33
                GetSizeHandlesSymbolFan(colHandles)
            Case 7, 8, 34, 35, 36, 37, 38, 39, 40, 41
                GetSizeHandlesSymbolFan2(colHandles)
            Case 55, 56
                GetSizeHandlesFillBox(colHandles)
            Case 57
                GetSizeHandlesFillBox(colHandles)
            Case 58
                GetSizeHandlesSymbolFan(colHandles)
            Case 59
                GetSizeHandlesFillBox(colHandles)
            Case 60
                GetSizeHandlesFillBox(colHandles)
            Case 61
                GetSizeHandlesSymbolNano(colHandles)
            Case 63
                GetSizeHandlesMainUnit(colHandles)
            Case 17
                GetSizeHandlesLabelBox(colHandles)
            Case 4, 18
                GetSizeHandlesPictureRectangle(colHandles)
            Case 25
                GetSizeHandlesLine(colHandles)
            Case 26
                GetSizeHandlesTextRectangle(colHandles)
            Case 32, 48
                GetSizeHandlesYKan(colHandles)
            Case 54
                GetSizeHandlesTYKan(colHandles)
            Case 43
                GetSizeHandlesBezier(colHandles)
            Case 46
                GetSizeHandlesBezier3(colHandles)
            Case 49
                GetSizeHandlesSymbolFan(colHandles)
            Case 50
                GetSizeHandlesSymbolFan(colHandles)
            Case 53
                GetSizeHandlesBezier(colHandles)
            Case 62
                GetSizeHandlesSymbolFan(colHandles)
        End Select

        Dim objHandle As SizeHandle
        For Each objHandle In colHandles
            ' Handle colour follows strType. "Fixed" handles are white, "Control" and "Connect"
            ' are red, and any other type is black.
            Select Case objHandle.strType
                Case "Fixed"
                    ' For type 52, both the "Fixed" handles and other unmatched types draw two
                    ' white boxes. The second box takes its position from m2tW/m2tH of the same
                    ' handle coordinates instead of m2tX/m2tY.
                    If intType = 52 Then
                        DrawSelectingBox(hdc, m2tX(objHandle.lngX), m2tY(objHandle.lngY), ColorTranslator.ToOle(Color.White))
                        DrawSelectingBox(hdc, m2tW(objHandle.lngX), m2tH(objHandle.lngY), ColorTranslator.ToOle(Color.White))
                    Else
                        DrawSelectingBox(hdc, m2tX(objHandle.lngX), m2tY(objHandle.lngY), ColorTranslator.ToOle(Color.White))
                    End If
                Case "Control"
                    DrawSelectingBox(hdc, m2tX(objHandle.lngX), m2tY(objHandle.lngY), ColorTranslator.ToOle(Color.Red))
                Case "Connect"
                    DrawSelectingBox(hdc, m2tX(objHandle.lngX), m2tY(objHandle.lngY), ColorTranslator.ToOle(Color.Red))
                Case Else
                    If intType = 52 Then
                        DrawSelectingBox(hdc, m2tX(objHandle.lngX), m2tY(objHandle.lngY), ColorTranslator.ToOle(Color.White))
                        DrawSelectingBox(hdc, m2tW(objHandle.lngX), m2tH(objHandle.lngY), ColorTranslator.ToOle(Color.White))
                    Else
                        DrawSelectingBox(hdc, m2tX(objHandle.lngX), m2tY(objHandle.lngY), ColorTranslator.ToOle(Color.Black))
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Handles are appended to the caller's collection without clearing it first, so items already
    ''' in it stay ahead of the new ones. Type 57 uses GetSizeHandlesMainUnit here, while DrawSelect
    ''' and GetSizeHandlesPaste use GetSizeHandlesFillBox for it.
    ''' </summary>
    Public Sub GetSizeHandles(ByRef colSizeHandles As Collection)
        Dim colHandles As New Collection

        Select Case intType
            Case 52
                GetSizeHandlesKigouBox(colHandles)
            Case 0, 2, 3, 24, 44
                GetSizeHandlesBox(colHandles)
            Case 19, 20, 47
                GetSizeHandlesFillBox(colHandles)
            Case 21, 22
                GetSizeHandlesBoxYaji(colHandles)
            Case 27, 28, 42
                GetSizeHandlesMainUnit(colHandles)
            Case 23
                GetSizeHandlesBox30(colHandles)
            Case 51
                GetSizeHandlesSymbolNano(colHandles)
            Case 5, 6, 9, 10, 11, 12, 13, 14, 15, 16, 29, 30, 31
                GetSizeHandlesSymbolFan(colHandles)
            Case 33
                GetSizeHandlesSymbolFan(colHandles)
            Case 7, 8, 34, 35, 36, 37, 38, 39, 40, 41
                GetSizeHandlesSymbolFan2(colHandles)
            Case 55, 56
                GetSizeHandlesFillBox(colHandles)
            Case 57
                GetSizeHandlesMainUnit(colHandles)
            Case 58
                GetSizeHandlesSymbolFan(colHandles)
            Case 59
                GetSizeHandlesSymbolFan(colHandles)
            Case 60
                GetSizeHandlesFillBox(colHandles)
            Case 61
                GetSizeHandlesSymbolNano(colHandles)
            Case 63
                GetSizeHandlesMainUnit(colHandles)
            Case 17
                GetSizeHandlesLabelBox(colHandles)
            Case 4, 18
                GetSizeHandlesPictureRectangle(colHandles)
            Case 25
                GetSizeHandlesLine(colHandles)
            Case 26
                GetSizeHandlesTextRectangle(colHandles)
            Case 32, 48
                GetSizeHandlesYKan(colHandles)
            Case 54
                GetSizeHandlesTYKan(colHandles)
            Case 43
                GetSizeHandlesBezier(colHandles)
            Case 46
                GetSizeHandlesBezier3(colHandles)
            Case 49
                GetSizeHandlesSymbolFan(colHandles)
            Case 50
                GetSizeHandlesSymbolFan(colHandles)
            Case 53
                GetSizeHandlesBezier(colHandles)
            Case 62
                GetSizeHandlesSymbolFan(colHandles)
        End Select

        Dim objHandle As SizeHandle
        For Each objHandle In colHandles
            ' Non-"Fixed" handles are added first, in the order the builder produced them.
            If Not (objHandle.strType = "Fixed") Then
                colSizeHandles.Add(objHandle)
            End If
        Next

        ' "Fixed" handles are returned only for type 52 and come after all the others. For every
        ' other type they are dropped.
        If intType = 52 Then
            For Each objHandle In colHandles
                If objHandle.strType = "Fixed" Then
                    colSizeHandles.Add(objHandle)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Unlike GetSizeHandles, this method copies every handle the builder produced, including
    ''' "Fixed" ones, in builder order and appended after any existing items. Type 59 uses
    ''' GetSizeHandlesSymbolFan here, the same as GetSizeHandles.
    ''' </summary>
    Public Sub GetSizeHandlesPaste(ByRef colSizeHandles As Collection)
        Dim colHandles As New Collection

        Select Case intType
            Case 52
                GetSizeHandlesKigouBox(colHandles)
            Case 0, 2, 3, 24, 44
                GetSizeHandlesBox(colHandles)
            Case 19, 20, 47
                GetSizeHandlesFillBox(colHandles)
            Case 21, 22
                GetSizeHandlesBoxYaji(colHandles)
            Case 27, 28, 42
                GetSizeHandlesMainUnit(colHandles)
            Case 23
                GetSizeHandlesBox30(colHandles)
            Case 51
                GetSizeHandlesSymbolNano(colHandles)
            Case 5, 6, 9, 10, 11, 12, 13, 14, 15, 16, 29, 30, 31
                GetSizeHandlesSymbolFan(colHandles)
            Case 33
                GetSizeHandlesSymbolFan(colHandles)
            Case 7, 8, 34, 35, 36, 37, 38, 39, 40, 41
                GetSizeHandlesSymbolFan2(colHandles)
            Case 55, 56
                GetSizeHandlesFillBox(colHandles)
            Case 57
                GetSizeHandlesFillBox(colHandles)
            Case 58
                GetSizeHandlesSymbolFan(colHandles)
            Case 59
                GetSizeHandlesSymbolFan(colHandles)
            Case 60
                GetSizeHandlesFillBox(colHandles)
            Case 61
                GetSizeHandlesSymbolNano(colHandles)
            Case 63
                GetSizeHandlesMainUnit(colHandles)
            Case 17
                GetSizeHandlesLabelBox(colHandles)
            Case 4, 18
                GetSizeHandlesPictureRectangle(colHandles)
            Case 25
                GetSizeHandlesLine(colHandles)
            Case 26
                GetSizeHandlesTextRectangle(colHandles)
            Case 32, 48
                GetSizeHandlesYKan(colHandles)
            Case 54
                GetSizeHandlesTYKan(colHandles)
            Case 43
                GetSizeHandlesBezier(colHandles)
            Case 46
                GetSizeHandlesBezier3(colHandles)
            Case 49
                GetSizeHandlesSymbolFan(colHandles)
            Case 50
                GetSizeHandlesSymbolFan(colHandles)
            Case 53
                GetSizeHandlesBezier(colHandles)
            Case 62
                GetSizeHandlesSymbolFan(colHandles)
        End Select

        Dim objHandle As SizeHandle
        For Each objHandle In colHandles
            colSizeHandles.Add(objHandle)
        Next
    End Sub

    ''' <summary>
    ''' The rectangle is drawn from the top-left corner (lngValue1, lngValue2) using width and
    ''' height. lngValue3 and lngValue4 play no part in it.
    ''' </summary>
    Private Sub DrawBox(ByRef hdc As Integer)
        Dim lngOldPen As Integer
        Dim lngPen As Integer
        ' Width and height are saved because the scaling below writes into the fields themselves,
        ' and the end of the method restores them so each redraw starts from the unscaled size.
        Dim lngWidthBak As Integer = lngValue5
        Dim lngHeightBak As Integer = lngValue6
        Dim ptPrev As POINTAPI

        If sngValue9 = 0 Then sngValue9 = 1
        ' For example, with lngValue5=200, sngValue9=1.5 and Scale_S=2, the width becomes 300 and
        ' then 600 for this draw only.
        lngValue5 = CInt(lngValue5 * sngValue9)
        lngValue6 = CInt(lngValue6 * sngValue9)
        If Scale_S > 1 Then
            lngValue5 = CInt(lngValue5 * Scale_S)
            lngValue6 = CInt(lngValue6 * Scale_S)
        End If

        ' When gintLineDraw_Mouse is 1, no pen is created and the lines use whatever pen is
        ' already selected into hdc. Otherwise a solid 1-pixel black pen is made for this draw.
        If gintLineDraw_Mouse <> 1 Then
            lngPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
            lngOldPen = SelectObject(hdc, lngPen)
        End If

        ' The outline is one closed path: top edge, right edge, bottom edge, then back up the left
        ' edge to the starting corner.
        MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), ptPrev)
        LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2))
        LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2) + m2tH(lngValue6))
        LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2) + m2tH(lngValue6))
        LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2))

        ' The previous pen must be selected back before DeleteObject, because GDI does not delete
        ' a pen that is still selected into a device context. The guard matches the one that
        ' created the pen.
        If gintLineDraw_Mouse <> 1 Then
            SelectObject(hdc, lngOldPen)
            DeleteObject(lngPen)
        End If

        lngValue5 = lngWidthBak
        lngValue6 = lngHeightBak
    End Sub

End Class
