' Draws rubber-band previews on the selected LEAD image while the pointer moves, with
' mintCurrentMode choosing what is drawn. Most modes find a selected shape in mcolZukeis and build
' a temporary Zukei from it, shifted or resized by the pointer's offset from
' mlngStartX/mlngStartY. That copy is drawn with a yellow pen in XOR mode, where drawing a figure
' twice restores the pixels beneath. Each call makes two passes: one redraws the figure at
' mlngBeforeX/mlngBeforeY to erase it, and one draws it at the pointer, whose position is then
' stored. The value -99999 there means nothing has been drawn yet; mode 2 only updates L_W and the
' cursor.
Option Strict Off
Option Explicit On

Imports AxTalsaZa
Imports VB = Microsoft.VisualBasic

Partial Module basZumen

    '************************************************************************************************
    '* LEADマウスムーブイベントルーチン
    '*
    '* 機能 : 図面上でマウスを移動したときに発生するイベントの処理
    '*
    '* 指定子  Button  — 押されたマウス ボタンを指定します。
    '* LeftButtonギーを押し込めれたことを示します
    '* RightButtonキーを押し込めれたことを示します
    '* MiddleButtonキーを押し込めれたことを示します
    '* Shift  — Shift、Ctrl、Alt キーの状態を指定します
    '* shift 内の 0 - ビットは、 Shift キーの状態を表し、 shift 内の 1 -ビットは CTRL キーの状態を表し、 shift 内の 2 -ビットは ALT キーの状態を表します
    '*
    '* 備考 : PictureBox 上で MouseMove イベントが発生すると、そのコントロールには常にクリックのイベントが発生し、ほかの祖先にはイベントが発生しません
    '*
    '* 作成日 : 2006/01/17
    '**********************************************************************************************

    Public Sub LEAD_MouseMove(ByRef Button As Short, ByRef Shift As Short, ByRef X As Integer, ByRef Y As Integer)

        '20060517 終点位置にて断面を表示 ->
        Dim objZukei2 As Zukei = Nothing
        '20060517 終点位置にて断面を表示 <-

        Dim objZukei3 As Zukei
        ' objZukei receives the shape found by each For Each search over mcolZukeis; in modes 67,
        ' 68, 72, 73, 57 and 58 it is reset to Nothing at the end of each pass, so the next pass
        ' searches again from scratch.
        Dim objZukei As Zukei = Nothing
        ' objZukei3 holds the preview copy of a neighbouring segment and is created only when a
        ' neighbour (objZukei9) was found; it is cleared after each pass so that a copy built in
        ' one pass does not carry over into the next.
        objZukei3 = Nothing

        '20060614 詳細表示対応 ->
        Dim objZukei9 As Zukei = Nothing
        '20060614 詳細表示対応 <-


        Dim objSizeHandle As SizeHandle
        ' shtCounter drives the two drawing passes of every preview mode: 0 redraws the figure at
        ' the previously stored position to erase it, 1 draws it at the current pointer position.
        Dim shtCounter As Short

        ' Holds the raster operation that was active on the device context before SetROP2 switched
        ' it to XOR, so it can be put back before the context is released.
        Dim lngPrevDrawMode As Long
        Dim intHdc As Integer
        ' R2_XORPEN is the GDI raster-operation code that combines pen and screen pixels with XOR;
        ' drawing the same line twice in this mode returns the pixels to their original colour,
        ' which is what lets the first pass erase the previous preview without repainting the
        ' image.
        Const R2_XORPEN As Integer = 7 '白黒反転準備

        ' blnParallel is set for type 23 shapes whose lngValue6 is 0 or 180, and decides which
        ' axis of their preview box gets the long side.
        Dim blnParallel As Boolean

        ' intPenHandle is the pen created for each preview; intPrevPenHandle keeps the pen it
        ' replaced in the device context so that one can be reselected before the new pen is
        ' deleted.
        Dim intPenHandle As Integer
        Dim intPrevPenHandle As Integer

        ' shtLEAD is the index of the selected tab, and L is the element of frmMain2.leadMain at
        ' that index, so all drawing and cursor changes go to the control of the visible tab.
        Dim shtLEAD As Short
        Dim L As AxTalsaZa.AxLEAD

        ' lngOffsetX/lngOffsetY are the pointer's displacement from the drag start, computed from
        ' the values c2bX/c2bY return minus mlngStartX/mlngStartY; the shape copies are shifted or
        ' resized by them.
        Dim lngOffsetX As Integer
        Dim lngOffsetY As Integer

        ' lngEndX/lngEndY remember the end point actually drawn in the line modes, which can
        ' differ from the pointer after SetLinePos_Hosei, so the next erase pass redraws exactly
        ' the same line.
        Dim lngEndX As Integer
        Dim lngEndY As Integer

        ' lngLengthW/lngLengthL are the two side lengths of the preview box for type 23 shapes,
        ' swapped according to blnParallel.
        Dim lngLengthW As Long
        Dim lngLengthL As Long

        ' shtHoseiX/shtHoseiY are passed to SetLinePos_Hosei and set to 0 before that call in each
        ' pass.
        Dim shtHoseiX As Short
        Dim shtHoseiY As Short
        ' shtFound records whether the mode 73 neighbour search matched and decides whether the
        ' fallback search runs; shtGroup is the hundreds block of lngValue8 used by that fallback.
        Dim shtFound As Short
        Dim shtGroup As Short

        ' flag is +1 when the selected shape's lngValue3 is greater than or equal to its lngValue1
        ' and -1 otherwise; modes 44 and 45 multiply the X offset by it.
        Dim flag As Integer

        ' The selected tab index doubles as the index into frmMain2.leadMain, so the preview is
        ' drawn on the image control belonging to the visible tab.
        shtLEAD = frmMain2.TabControl.SelectedIndex
        L = frmMain2.leadMain(shtLEAD)

        ' Each Case below handles one group of mintCurrentMode values; a mode that is not listed
        ' does nothing on mouse move.
        Select Case mintCurrentMode

            Case 2

                ' A SrcWidth of zero would make the ratio and offset divisions fail, so nothing is
                ' updated in that case and the cursor keeps its current shape.
                If L.SrcWidth = 0 Then

                Else
                    ' Ratio is destination width over source width: DstWidth 800 with SrcWidth 400
                    ' gives 2. OffsetX/OffsetY turn the display origin back into source units:
                    ' with DstLeft -100 the result is 100 * 400 / 800 = 50. They are recomputed on
                    ' every move so they follow the control's current display settings.
                    L_W.Ratio = L.DstWidth / L.SrcWidth
                    L_W.OffsetX = -L.DstLeft * L.SrcWidth / L.DstWidth
                    L_W.OffsetY = -L.DstTop * L.SrcWidth / L.DstWidth
                    ' The cursor is reset to the default first, so it keeps a handle shape only
                    ' while the pointer is within reach of a handle.
                    L.MousePointer = 0


                    ' Hit-tests each size handle: m2tX/m2tY give the handle position to compare
                    ' with the pointer X/Y, and a distance of at most 3 counts as a hit. A handle
                    ' 2 across and 2 down is about 2.83 away and hits; one 3 across and 4 down is
                    ' 5 away and misses. The first hit wins because the loop exits there.
                    For Each objSizeHandle In mcolSizeHandles
                        If System.Math.Sqrt((m2tX(objSizeHandle.lngX) - X) ^ 2 + (m2tY(objSizeHandle.lngY) - Y) ^ 2) <= 3 Then
                            L.MousePointer = objSizeHandle.intMousePointer
                            Exit For
                        End If
                    Next
                End If
            ' Modes 30 and 32 to 39 preview a box-shaped shape being moved (30) or resized by one
            ' edge or corner (32 to 39), treating lngValue1/lngValue2 as its origin and
            ' lngValue5/lngValue6 as its extents.
            Case 30, 32, 33, 34, 35, 36, 37, 38, 39
                ' GetClientDC gives a device context for drawing straight onto the control; it is
                ' handed back with ReleaseClientDC at the end of the case after the pen and raster
                ' mode are restored.
                intHdc = L.GetClientDC

                ' A solid (style 0) pen one pixel wide in yellow; under XOR the colour that
                ' appears on screen depends on the pixels beneath it.
                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)

                ' SetROP2 returns the mode it replaces, kept in lngPrevDrawMode so it can be
                ' restored after both passes.
                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)

                ' Pass 0 erases the old preview by redrawing it at mlngBeforeX/mlngBeforeY, pass 1
                ' draws at the pointer. Because mlngBeforeX/Y are overwritten at the end of pass
                ' 0, on the first move after a -99999 reset pass 0 draws nothing but pass 1 still
                ' passes the sentinel check and shows the preview.
                For shtCounter = 0 To 1
                    ' Finds the selected shape. In range mode 1 the branches skip selected type 0
                    ' shapes in group 8888 and selected shapes that are not type 44 or belong to
                    ' group 8888, so the search stops at the first selected type 44 shape outside
                    ' group 8888; in any other range mode it stops at the first selected shape.
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect Then
                            If mcintRangeMode = 1 Then
                                If (objZukei.intType = 0 And objZukei.lngGroopNo = 8888) Then
                                ElseIf Not (objZukei.intType = 44) _
                                            OrElse objZukei.lngGroopNo = 8888 Then
                                Else
                                    Exit For
                                End If
                            Else
                                Exit For
                            End If
                        End If
                    Next

                    ' The preview is a fresh Zukei of type 0 carrying only the copied fields, so
                    ' the selected shape itself is left untouched while dragging.
                    objZukei2 = New Zukei

                    objZukei2.intType = 0
                    objZukei2.lngValue1 = objZukei.lngValue1
                    objZukei2.lngValue2 = objZukei.lngValue2
                    objZukei2.lngValue5 = objZukei.lngValue5
                    objZukei2.lngValue6 = objZukei.lngValue6
                    objZukei2.sngValue9 = objZukei.sngValue9
                    ' Both offsets are measured from the drag start rather than the previous
                    ' position, so each pass rebuilds the figure from the original shape plus the
                    ' total displacement.
                    If shtCounter = 0 Then
                        lngOffsetX = mlngBeforeX - mlngStartX
                        lngOffsetY = mlngBeforeY - mlngStartY
                    Else
                        lngOffsetX = c2bX(X) - mlngStartX
                        lngOffsetY = c2bY(Y) - mlngStartY
                    End If

                    ' In the resize modes the moving edge follows the pointer while the opposite
                    ' edge stays put, and no extent is allowed below 10.
                    Select Case mintCurrentMode
                        Case 30
                            ' Mode 30 moves the whole shape by the offset without changing its
                            ' extents.
                            objZukei2.lngValue1 = objZukei2.lngValue1 + lngOffsetX
                            objZukei2.lngValue2 = objZukei2.lngValue2 + lngOffsetY
                        Case 32
                            ' Mode 32 moves the corner at lngValue1/lngValue2 and shrinks the
                            ' extents by the same amounts, keeping the far corner at lngValue1 +
                            ' lngValue5, lngValue2 + lngValue6.
                            objZukei2.lngValue1 = objZukei2.lngValue1 + lngOffsetX
                            objZukei2.lngValue2 = objZukei2.lngValue2 + lngOffsetY

                            objZukei2.lngValue5 = objZukei2.lngValue5 - lngOffsetX
                            objZukei2.lngValue6 = objZukei2.lngValue6 - lngOffsetY

                            ' When the width would fall under 10, the origin is recomputed from
                            ' the original shape so the far edge stays fixed. Example: lngValue1
                            ' 100, lngValue5 50 and offset 45 give 145 and 5; the clamp makes the
                            ' origin 100 + 50 - 10 = 140 and the width 10, so the far edge stays
                            ' at 150.
                            If objZukei2.lngValue5 < 10 Then
                                objZukei2.lngValue1 = objZukei.lngValue1 + objZukei.lngValue5 - 10
                                objZukei2.lngValue5 = 10
                            End If
                            If objZukei2.lngValue6 < 10 Then
                                objZukei2.lngValue2 = objZukei.lngValue2 + objZukei.lngValue6 - 10
                                objZukei2.lngValue6 = 10
                            End If
                        Case 33
                            ' Mode 33 moves only the edge at lngValue2, leaving the X position and
                            ' width as they were.
                            objZukei2.lngValue2 = objZukei2.lngValue2 + lngOffsetY
                            objZukei2.lngValue6 = objZukei2.lngValue6 - lngOffsetY

                            If objZukei2.lngValue6 < 10 Then
                                objZukei2.lngValue2 = objZukei.lngValue2 + objZukei.lngValue6 - 10
                                objZukei2.lngValue6 = 10
                            End If
                        Case 34
                            ' Mode 34 moves the edge at lngValue2 and the edge at lngValue1 +
                            ' lngValue5; the width simply grows with the X offset, so its clamp
                            ' resets the width to 10 without moving the origin.
                            objZukei2.lngValue2 = objZukei2.lngValue2 + lngOffsetY
                            objZukei2.lngValue5 = objZukei2.lngValue5 + lngOffsetX
                            objZukei2.lngValue6 = objZukei2.lngValue6 - lngOffsetY

                            If objZukei2.lngValue5 < 10 Then
                                objZukei2.lngValue5 = 10
                            End If
                            If objZukei2.lngValue6 < 10 Then
                                objZukei2.lngValue2 = objZukei.lngValue2 + objZukei.lngValue6 - 10
                                objZukei2.lngValue6 = 10
                            End If
                        Case 35
                            ' Mode 35 moves only the edge at lngValue1 + lngValue5; the origin
                            ' does not change.
                            objZukei2.lngValue5 = objZukei2.lngValue5 + lngOffsetX
                            If objZukei2.lngValue5 < 10 Then
                                objZukei2.lngValue5 = 10
                            End If
                        Case 36
                            ' Mode 36 moves the corner opposite the origin; lngValue1/lngValue2
                            ' are not changed, so clamping touches only the extents.
                            objZukei2.lngValue5 = objZukei2.lngValue5 + lngOffsetX
                            objZukei2.lngValue6 = objZukei2.lngValue6 + lngOffsetY
                            If objZukei2.lngValue5 < 10 Then
                                objZukei2.lngValue5 = 10
                            End If
                            If objZukei2.lngValue6 < 10 Then
                                objZukei2.lngValue6 = 10
                            End If
                        Case 37
                            ' Mode 37 moves only the edge at lngValue2 + lngValue6.
                            objZukei2.lngValue6 = objZukei2.lngValue6 + lngOffsetY
                            If objZukei2.lngValue6 < 10 Then
                                objZukei2.lngValue6 = 10
                            End If
                        Case 38
                            ' Mode 38 moves the edge at lngValue1 and the edge at lngValue2 +
                            ' lngValue6; only the X clamp needs to re-anchor the origin.
                            objZukei2.lngValue1 = objZukei2.lngValue1 + lngOffsetX
                            objZukei2.lngValue5 = objZukei2.lngValue5 - lngOffsetX
                            objZukei2.lngValue6 = objZukei2.lngValue6 + lngOffsetY
                            If objZukei2.lngValue5 < 10 Then
                                objZukei2.lngValue1 = objZukei.lngValue1 + objZukei.lngValue5 - 10
                                objZukei2.lngValue5 = 10
                            End If
                            If objZukei2.lngValue6 < 10 Then
                                objZukei2.lngValue6 = 10
                            End If
                        Case 39
                            ' Mode 39 moves only the edge at lngValue1, keeping lngValue1 +
                            ' lngValue5 fixed, with the same clamp as mode 32.
                            objZukei2.lngValue1 = objZukei2.lngValue1 + lngOffsetX
                            objZukei2.lngValue5 = objZukei2.lngValue5 - lngOffsetX
                            If objZukei2.lngValue5 < 10 Then
                                objZukei2.lngValue1 = objZukei.lngValue1 + objZukei.lngValue5 - 10
                                objZukei2.lngValue5 = 10
                            End If
                    End Select

                    ' Drawing is skipped while a coordinate still holds -99999, which marks that
                    ' no earlier preview exists; a figure drawn from that value would not match
                    ' what the next erase pass redraws.
                    If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                        objZukei2.Draw(intHdc)
                    End If
                    objZukei2 = Nothing

                    ' Stores the pointer position after each pass; the value left after pass 1 is
                    ' the position the next call erases.
                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next
                ' The original pen goes back into the context before the created pen is deleted,
                ' since a GDI object should not be deleted while selected into a device context;
                ' then the raster mode is restored and the context released.
                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)

                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()


            ' Mode 31 drags a type 27 preview built from the selected shape, including its symbol
            ' placement fields, by the full offset.
            Case 31
                intHdc = L.GetClientDC

                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)

                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)

                For shtCounter = 0 To 1
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect Then Exit For
                    Next

                    objZukei2 = New Zukei
                    ' Besides the position and size values, the copy takes lngValue7 and the
                    ' KigouMove, KigouX, KigouY and Scale_S values of the selected shape.
                    objZukei2.intType = 27

                    objZukei2.lngValue1 = objZukei.lngValue1
                    objZukei2.lngValue2 = objZukei.lngValue2
                    objZukei2.lngValue5 = objZukei.lngValue5
                    objZukei2.lngValue6 = objZukei.lngValue6
                    objZukei2.lngValue7 = objZukei.lngValue7

                    objZukei2.KigouMove = objZukei.KigouMove
                    objZukei2.KigouX = objZukei.KigouX
                    objZukei2.KigouY = objZukei.KigouY
                    objZukei2.Scale_S = objZukei.Scale_S
                    ' A stored Scale_S of 0 is replaced by 1 on the copy only; the selected shape
                    ' keeps its value.
                    If objZukei2.Scale_S = 0 Then
                        objZukei2.Scale_S = 1
                    End If

                    If shtCounter = 0 Then
                        lngOffsetX = mlngBeforeX - mlngStartX
                        lngOffsetY = mlngBeforeY - mlngStartY
                    Else
                        lngOffsetX = c2bX(X) - mlngStartX
                        lngOffsetY = c2bY(Y) - mlngStartY
                    End If
                    ' The Select Case has a single branch because only mode 31 reaches this block;
                    ' it moves the anchor point lngValue1/lngValue2.
                    Select Case mintCurrentMode
                        Case 31
                            objZukei2.lngValue1 = objZukei2.lngValue1 + lngOffsetX
                            objZukei2.lngValue2 = objZukei2.lngValue2 + lngOffsetY
                    End Select
                    If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                        ' The text and sngValue9 are copied onto the preview just before it is
                        ' drawn.
                        objZukei2.strStrings = objZukei.strStrings
                        objZukei2.sngValue9 = objZukei.sngValue9

                        objZukei2.Draw(intHdc)
                    End If

                    objZukei2 = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next

                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()

            ' Modes 59 to 62 resize a shape whose lngValue1/lngValue2 is a centre point and
            ' lngValue5 a size, previewed as a square box.
            Case 59, 60, 61, 62
                intHdc = L.GetClientDC

                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)

                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)

                For shtCounter = 0 To 1
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect Then Exit For
                    Next
                    objZukei2 = New Zukei
                    objZukei2.intType = 0
                    ' Converts centre and size into a box origin: lngValue1 200 with lngValue5 40
                    ' gives a box starting at 180 with width and height 40. The same size goes
                    ' into both extents.
                    objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 / 2
                    objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 / 2
                    objZukei2.lngValue5 = objZukei.lngValue5
                    objZukei2.lngValue6 = objZukei.lngValue5

                    If shtCounter = 0 Then
                        lngOffsetX = mlngBeforeX - mlngStartX
                        lngOffsetY = mlngBeforeY - mlngStartY
                    Else
                        lngOffsetX = c2bX(X) - mlngStartX
                        lngOffsetY = c2bY(Y) - mlngStartY
                    End If

                    Select Case mintCurrentMode
                        ' Mode 59 moves the box corner at its origin like mode 32; modes 60, 61
                        ' and 62 follow modes 34, 36 and 38.
                        Case 59
                            objZukei2.lngValue1 = objZukei2.lngValue1 + lngOffsetX
                            objZukei2.lngValue2 = objZukei2.lngValue2 + lngOffsetY

                            objZukei2.lngValue5 = objZukei2.lngValue5 - lngOffsetX
                            objZukei2.lngValue6 = objZukei2.lngValue6 - lngOffsetY

                            ' Extents under 10 are clamped to 10, with the origin recomputed from
                            ' the selected shape's lngValue1/lngValue2 and lngValue5/lngValue6.
                            If objZukei2.lngValue5 < 10 Then
                                objZukei2.lngValue1 = objZukei.lngValue1 + objZukei.lngValue5 - 10
                                objZukei2.lngValue5 = 10
                            End If
                            If objZukei2.lngValue6 < 10 Then
                                objZukei2.lngValue2 = objZukei.lngValue2 + objZukei.lngValue6 - 10
                                objZukei2.lngValue6 = 10
                            End If
                        Case 60
                            objZukei2.lngValue2 = objZukei2.lngValue2 + lngOffsetY
                            objZukei2.lngValue5 = objZukei2.lngValue5 + lngOffsetX
                            objZukei2.lngValue6 = objZukei2.lngValue6 - lngOffsetY

                            If objZukei2.lngValue5 < 10 Then
                                objZukei2.lngValue5 = 10
                            End If
                            If objZukei2.lngValue6 < 10 Then
                                objZukei2.lngValue2 = objZukei.lngValue2 + objZukei.lngValue6 - 10
                                objZukei2.lngValue6 = 10
                            End If
                        Case 61
                            objZukei2.lngValue5 = objZukei2.lngValue5 + lngOffsetX
                            objZukei2.lngValue6 = objZukei2.lngValue6 + lngOffsetY

                            If objZukei2.lngValue5 < 10 Then
                                objZukei2.lngValue5 = 10
                            End If
                            If objZukei2.lngValue6 < 10 Then
                                objZukei2.lngValue6 = 10
                            End If
                        Case 62
                            objZukei2.lngValue1 = objZukei2.lngValue1 + lngOffsetX
                            objZukei2.lngValue5 = objZukei2.lngValue5 - lngOffsetX
                            objZukei2.lngValue6 = objZukei2.lngValue6 + lngOffsetY

                            If objZukei2.lngValue5 < 10 Then
                                objZukei2.lngValue1 = objZukei.lngValue1 + objZukei.lngValue5 - 10
                                objZukei2.lngValue5 = 10
                            End If
                            If objZukei2.lngValue6 < 10 Then
                                objZukei2.lngValue6 = 10
                            End If
                    End Select

                    If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                        Call objZukei2.Draw(intHdc)
                    End If
                    objZukei2 = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next

                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()

            ' Mode 40 moves a shape whose preview is a type 0 box; the box size and placement
            ' depend on the shape's intType, and the box is then shifted by the pointer offset.
            Case 40
                intHdc = L.GetClientDC

                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)

                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)

                For shtCounter = 0 To 1
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect Then Exit For
                    Next
                    ' This writes 1 into the selected shape itself, not into the preview, whenever
                    ' its Scale_S is 0; the copy then receives that value below.
                    If objZukei.Scale_S = 0 Then
                        objZukei.Scale_S = 1
                    End If

                    objZukei2 = New Zukei
                    objZukei2.intType = 0
                    ' For these types the box is centred on lngValue1/lngValue2 and sized with
                    ' sin(0.785398), about 0.7071, as 0.785398 is close to pi/4. With lngValue5
                    ' 100 the origin lies about 70.7 back from the centre on each axis and CInt
                    ' makes each side 141.
                    If objZukei.intType = 7 Or objZukei.intType = 8 Or objZukei.intType = 34 Or _
                        objZukei.intType = 35 Or objZukei.intType = 36 Or objZukei.intType = 37 Or _
                        objZukei.intType = 38 Or objZukei.intType = 39 Or objZukei.intType = 40 Or _
                        objZukei.intType = 41 Or objZukei.intType = 49 Or objZukei.intType = 50 Or _
                        objZukei.intType = 62 Then
                        objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 * System.Math.Sin(0.785398)
                        objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 * System.Math.Sin(0.785398)
                        objZukei2.lngValue5 = CInt(objZukei.lngValue5 * System.Math.Sin(0.785398) * 2)
                        objZukei2.lngValue6 = CInt(objZukei.lngValue5 * System.Math.Sin(0.785398) * 2)
                        ' With Scale_S above 1 the origin is recomputed from lngValue5 multiplied
                        ' by Scale_S.
                        If objZukei.Scale_S > 1 Then
                            objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 * objZukei.Scale_S * System.Math.Sin(0.785398)
                            objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 * objZukei.Scale_S * System.Math.Sin(0.785398)
                        End If
                    ElseIf objZukei.intType = 55 Or objZukei.intType = 56 Then
                        ' Types 55 to 58 and 60 use lngValue5 as the box width and lngValue7 as
                        ' its height, centred on lngValue1/lngValue2; lngValue5 60 and lngValue7
                        ' 20 give an origin 30 back in X and 10 back in Y.
                        objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 / 2
                        objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue7 / 2
                        objZukei2.lngValue5 = objZukei.lngValue5
                        objZukei2.lngValue6 = objZukei.lngValue7
                        If objZukei.Scale_S > 1 Then
                            objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 * objZukei.Scale_S / 2
                            objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue7 * objZukei.Scale_S / 2
                        End If
                    ElseIf objZukei.intType = 57 Then
                        objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 / 2
                        objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue7 / 2
                        objZukei2.lngValue5 = objZukei.lngValue5
                        objZukei2.lngValue6 = objZukei.lngValue7
                        If objZukei.Scale_S > 1 Then
                            objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 * objZukei.Scale_S / 2
                            objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue7 * objZukei.Scale_S / 2
                        End If
                    ElseIf objZukei.intType = 58 Then
                        objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 / 2
                        objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue7 / 2
                        objZukei2.lngValue5 = objZukei.lngValue5
                        objZukei2.lngValue6 = objZukei.lngValue7
                        If objZukei.Scale_S > 1 Then
                            objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 * objZukei.Scale_S / 2
                            objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue7 * objZukei.Scale_S / 2
                        End If
                    ElseIf objZukei.intType = 60 Then
                        objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 / 2
                        objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue7 / 2
                        objZukei2.lngValue5 = objZukei.lngValue5
                        objZukei2.lngValue6 = objZukei.lngValue7
                        If objZukei.Scale_S > 1 Then
                            objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 * objZukei.Scale_S / 2
                            objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue7 * objZukei.Scale_S / 2
                        End If
                    ElseIf objZukei.intType = 32 Or objZukei.intType = 54 Or objZukei.intType = 48 Or _
                            objZukei.intType = 21 Or objZukei.intType = 22 Or objZukei.intType = 33 Then
                        ' These types, like 51, 59, 61 and 63 further down, get a square of side
                        ' lngValue5 centred on the shape's position, with the origin pushed out by
                        ' Scale_S when it exceeds 1.
                        objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 / 2
                        objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 / 2
                        objZukei2.lngValue5 = objZukei.lngValue5
                        objZukei2.lngValue6 = objZukei.lngValue5
                        If objZukei.Scale_S > 1 Then
                            objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 * objZukei.Scale_S / 2
                            objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 * objZukei.Scale_S / 2
                        End If
                    ElseIf objZukei.intType = 23 Then   '縦型直流配電盤
                        ' A type 23 shape with lngValue6 of 0 or 180 gets a box 1.5 times
                        ' lngValue5 wide and half lngValue5 long; any other value swaps the two.
                        ' With lngValue5 40 and lngValue6 0 the box is 60 by 20, its origin 30 and
                        ' 10 back from lngValue1/lngValue2.
                        Select Case objZukei.lngValue6
                            Case 0, 180
                                blnParallel = 1
                            Case Else
                                blnParallel = 0
                        End Select
                        If blnParallel Then
                            lngLengthW = objZukei.lngValue5 * 1.5
                            lngLengthL = objZukei.lngValue5 / 2
                            ' A Scale_S above 1 multiplies both side lengths before they are
                            ' halved into the origin.
                            If objZukei.Scale_S > 1 Then
                                lngLengthW = objZukei.lngValue5 * objZukei.Scale_S * 1.5
                                lngLengthL = objZukei.lngValue5 * objZukei.Scale_S / 2
                            End If
                        Else
                            lngLengthW = objZukei.lngValue5 / 2
                            lngLengthL = objZukei.lngValue5 * 1.5
                            If objZukei.Scale_S > 1 Then
                                lngLengthW = objZukei.lngValue5 * objZukei.Scale_S / 2
                                lngLengthL = objZukei.lngValue5 * objZukei.Scale_S * 1.5
                            End If
                        End If
                        objZukei2.lngValue1 = objZukei.lngValue1 - lngLengthW / 2
                        objZukei2.lngValue2 = objZukei.lngValue2 - lngLengthL / 2
                        objZukei2.lngValue5 = lngLengthW
                        objZukei2.lngValue6 = lngLengthL
                    ElseIf objZukei.intType = 51 Then
                        objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 / 2
                        objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 / 2
                        objZukei2.lngValue5 = objZukei.lngValue5
                        objZukei2.lngValue6 = objZukei.lngValue5
                        If objZukei.Scale_S > 1 Then
                            objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 * objZukei.Scale_S / 2
                            objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 * objZukei.Scale_S / 2
                        End If
                    ElseIf objZukei.intType = 59 Then
                        objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 / 2
                        objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 / 2
                        objZukei2.lngValue5 = objZukei.lngValue5
                        objZukei2.lngValue6 = objZukei.lngValue5
                        If objZukei.Scale_S > 1 Then
                            objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 * objZukei.Scale_S / 2
                            objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 * objZukei.Scale_S / 2
                        End If
                    ElseIf objZukei.intType = 61 Then
                        objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 / 2
                        objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 / 2
                        objZukei2.lngValue5 = objZukei.lngValue5
                        objZukei2.lngValue6 = objZukei.lngValue5
                        If objZukei.Scale_S > 1 Then
                            objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 * objZukei.Scale_S / 2
                            objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 * objZukei.Scale_S / 2
                        End If
                    ElseIf objZukei.intType = 63 Then
                        objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 / 2
                        objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 / 2
                        objZukei2.lngValue5 = objZukei.lngValue5
                        objZukei2.lngValue6 = objZukei.lngValue5
                        If objZukei.Scale_S > 1 Then
                            objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 * objZukei.Scale_S / 2
                            objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 * objZukei.Scale_S / 2
                        End If
                    Else
                        ' Remaining types are laid out by lngValue6: a multiple of 180 gives a box
                        ' twice lngValue5 wide and lngValue5 high, any other value the transposed
                        ' box. With lngValue5 30 and lngValue6 90 the box is 30 by 60 with its
                        ' origin 15 and 30 back from the position.
                        If objZukei.lngValue6 Mod 180 = 0 Then
                            objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5
                            objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 / 2
                            objZukei2.lngValue5 = objZukei.lngValue5 * 2
                            objZukei2.lngValue6 = objZukei.lngValue5
                            If objZukei.Scale_S > 1 Then
                                objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 * objZukei.Scale_S
                                objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 * objZukei.Scale_S / 2
                            End If
                        Else
                            objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 / 2
                            objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5
                            objZukei2.lngValue5 = objZukei.lngValue5
                            objZukei2.lngValue6 = objZukei.lngValue5 * 2
                            If objZukei.Scale_S > 1 Then
                                objZukei2.lngValue1 = objZukei.lngValue1 - objZukei.lngValue5 * objZukei.Scale_S / 2
                                objZukei2.lngValue2 = objZukei.lngValue2 - objZukei.lngValue5 * objZukei.Scale_S
                            End If
                        End If
                    End If

                    ' The symbol placement fields and scale are copied so Draw receives the same
                    ' values as the stored shape.
                    objZukei2.KigouMove = objZukei.KigouMove
                    objZukei2.KigouX = objZukei.KigouX
                    objZukei2.KigouY = objZukei.KigouY
                    objZukei2.Scale_S = objZukei.Scale_S
                    If objZukei2.Scale_S = 0 Then
                        objZukei2.Scale_S = 1
                    End If

                    ' Unlike the other modes, the offset is added straight onto the computed
                    ' origin here: the old position in pass 0, the pointer in pass 1. Pass 1 draws
                    ' without the sentinel check, and mlngBeforeX/Y are updated once after both
                    ' passes.
                    If shtCounter = 0 Then
                        objZukei2.lngValue1 = objZukei2.lngValue1 - mlngStartX + mlngBeforeX
                        objZukei2.lngValue2 = objZukei2.lngValue2 - mlngStartY + mlngBeforeY
                        If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                            objZukei2.Draw(intHdc)
                        End If
                    Else
                        objZukei2.lngValue1 = objZukei2.lngValue1 - mlngStartX + c2bX(X)
                        objZukei2.lngValue2 = objZukei2.lngValue2 - mlngStartY + c2bY(Y)
                        objZukei2.Draw(intHdc)
                    End If
                    objZukei2 = Nothing
                Next
                ' Updating after the loop keeps pass 0 reading the previous position; since pass 1
                ' draws without a check, the first move after a reset still shows the preview.
                mlngBeforeX = c2bX(X)
                mlngBeforeY = c2bY(Y)

                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()
            ' Modes 41 to 46 work on a type 17 shape with two points (lngValue1/2 and lngValue3/4)
            ' and two further values (lngValue5/6): 41 moves it whole, 42 and 43 move one point,
            ' 44 to 46 change lngValue5/lngValue6.
            Case 41, 42, _
                    43, 44, 45, 46

                intHdc = L.GetClientDC
                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)
                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)
                For shtCounter = 0 To 1
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect Then Exit For
                    Next

                    objZukei2 = New Zukei
                    objZukei2.intType = 17
                    objZukei2.lngValue1 = objZukei.lngValue1
                    objZukei2.lngValue2 = objZukei.lngValue2
                    objZukei2.lngValue3 = objZukei.lngValue3
                    objZukei2.lngValue4 = objZukei.lngValue4
                    objZukei2.lngValue5 = objZukei.lngValue5
                    objZukei2.lngValue6 = objZukei.lngValue6
                    ' The preview carries an empty strStrings rather than the shape's text.
                    objZukei2.strStrings = ""

                    If shtCounter = 0 Then
                        lngOffsetX = mlngBeforeX - mlngStartX
                        lngOffsetY = mlngBeforeY - mlngStartY
                    Else
                        lngOffsetX = c2bX(X) - mlngStartX
                        lngOffsetY = c2bY(Y) - mlngStartY
                    End If

                    ' flag makes horizontal dragging grow lngValue5 in the direction the shape
                    ' runs: with lngValue3 50 and lngValue1 100, flag is -1, so an X offset of -20
                    ' adds 20 to lngValue5.
                    If objZukei.lngValue3 >= objZukei.lngValue1 Then
                        flag = 1
                    Else
                        flag = -1
                    End If

                    Select Case mintCurrentMode
                        Case 41
                            objZukei2.lngValue1 = objZukei2.lngValue1 + lngOffsetX
                            objZukei2.lngValue2 = objZukei2.lngValue2 + lngOffsetY
                            objZukei2.lngValue3 = objZukei2.lngValue3 + lngOffsetX
                            objZukei2.lngValue4 = objZukei2.lngValue4 + lngOffsetY

                        Case 42
                            objZukei2.lngValue1 = objZukei2.lngValue1 + lngOffsetX
                            objZukei2.lngValue2 = objZukei2.lngValue2 + lngOffsetY
                        Case 43
                            objZukei2.lngValue3 = objZukei2.lngValue3 + lngOffsetX
                            objZukei2.lngValue4 = objZukei2.lngValue4 + lngOffsetY
                        Case 44
                            ' lngValue5 and lngValue6 are clamped to a minimum of 10; the points
                            ' are not moved in modes 44 to 46, so no origin needs re-anchoring.
                            objZukei2.lngValue5 = objZukei2.lngValue5 + lngOffsetX * flag
                            If objZukei2.lngValue5 < 10 Then
                                objZukei2.lngValue5 = 10
                            End If
                        Case 45
                            objZukei2.lngValue5 = objZukei2.lngValue5 + lngOffsetX * flag
                            objZukei2.lngValue6 = objZukei2.lngValue6 + lngOffsetY
                            If objZukei2.lngValue5 < 10 Then
                                objZukei2.lngValue5 = 10
                            End If
                            If objZukei2.lngValue6 < 10 Then
                                objZukei2.lngValue6 = 10
                            End If
                        Case 46
                            objZukei2.lngValue6 = objZukei2.lngValue6 + lngOffsetY
                            If objZukei2.lngValue6 < 10 Then
                                objZukei2.lngValue6 = 10
                            End If
                    End Select

                    If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                        objZukei2.Draw(intHdc)
                    End If
                    objZukei2 = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next
                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()
            ' Modes 9, 12 and 13 rubber-band a box from the drag start to the pointer; no stored
            ' shape is involved.
            Case 9, 12, 13
                intHdc = L.GetClientDC

                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)

                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)

                For shtCounter = 0 To 1
                    objZukei2 = New Zukei
                    objZukei2.intType = 0
                    objZukei2.lngValue1 = mlngStartX
                    objZukei2.lngValue2 = mlngStartY

                    If shtCounter = 0 Then
                        ' The extents are signed differences, so dragging up or left of the start
                        ' produces a negative width or height instead of a moved origin.
                        objZukei2.lngValue5 = mlngBeforeX - mlngStartX
                        objZukei2.lngValue6 = mlngBeforeY - mlngStartY
                        If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                            objZukei2.Draw(intHdc)
                        End If
                    Else
                        objZukei2.lngValue5 = c2bX(X) - mlngStartX
                        objZukei2.lngValue6 = c2bY(Y) - mlngStartY
                        objZukei2.Draw(intHdc)
                    End If
                    objZukei2 = Nothing
                Next
                ' As in mode 40, the stored position is updated only after both passes, and pass 1
                ' draws without checking the sentinel.
                mlngBeforeX = c2bX(X)
                mlngBeforeY = c2bY(Y)

                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()
            ' These modes rubber-band a line (type 25 with lngValue7 set to 1) from the drag start
            ' to the pointer.
            Case 15, 17, 19, 21, 23, 25, 27, 29, 65, 70
                intHdc = L.GetClientDC

                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)

                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)

                For shtCounter = 0 To 1
                    objZukei2 = New Zukei
                    objZukei2.intType = 25
                    objZukei2.lngValue1 = mlngStartX
                    objZukei2.lngValue2 = mlngStartY
                    objZukei2.lngValue7 = 1

                    If shtCounter = 0 Then
                        ' In pass 0 the end point is the stored position, which in these modes is
                        ' the end point drawn last time, possibly corrected by SetLinePos_Hosei.
                        objZukei2.lngValue3 = mlngBeforeX
                        objZukei2.lngValue4 = mlngBeforeY
                        lngEndX = objZukei2.lngValue3
                        lngEndY = objZukei2.lngValue4
                        If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                            objZukei2.Draw(intHdc)
                        End If
                    Else
                        objZukei2.lngValue3 = c2bX(X)
                        objZukei2.lngValue4 = c2bY(Y)
                        shtHoseiX = 0
                        shtHoseiY = 0
                        ' When gblnLineSw is set, modes 65 and 70 just clear it, while the other
                        ' modes hand the line to SetLinePos_Hosei; lngEndX/lngEndY are read from
                        ' the preview after that call, so whatever end point it leaves is the one
                        ' stored.
                        If gblnLineSw Then
                            If mintCurrentMode = 70 Then
                                gblnLineSw = False
                            ElseIf mintCurrentMode = 65 Then
                                gblnLineSw = False
                            Else
                                Call SetLinePos_Hosei(objZukei2.lngValue1, objZukei2.lngValue2, objZukei2.lngValue3, objZukei2.lngValue4, shtHoseiX, shtHoseiY)
                            End If
                        End If
                        lngEndX = objZukei2.lngValue3
                        lngEndY = objZukei2.lngValue4
                        objZukei2.Draw(intHdc)
                    End If
                    objZukei2 = Nothing
                Next
                ' Storing the drawn end point, not the raw pointer, makes the next erase pass
                ' redraw exactly the same line.
                mlngBeforeX = lngEndX
                mlngBeforeY = lngEndY

                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()
            ' Modes 47 to 49 drag a selected type 25 line: 47 moves both points, 48 only
            ' lngValue1/lngValue2, 49 only lngValue3/lngValue4.
            Case 47, 48, 49
                intHdc = L.GetClientDC

                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)

                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)

                For shtCounter = 0 To 1
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect Then Exit For
                    Next
                    ' The copy keeps the selected line's four coordinates and sets lngValue7 to 1,
                    ' like the line modes above.
                    objZukei2 = New Zukei
                    objZukei2.intType = 25
                    objZukei2.lngValue1 = objZukei.lngValue1
                    objZukei2.lngValue2 = objZukei.lngValue2
                    objZukei2.lngValue3 = objZukei.lngValue3
                    objZukei2.lngValue4 = objZukei.lngValue4
                    objZukei2.lngValue7 = 1

                    If shtCounter = 0 Then
                        lngOffsetX = mlngBeforeX - mlngStartX
                        lngOffsetY = mlngBeforeY - mlngStartY
                    Else
                        lngOffsetX = c2bX(X) - mlngStartX
                        lngOffsetY = c2bY(Y) - mlngStartY
                    End If

                    Select Case mintCurrentMode
                        Case 47
                            objZukei2.lngValue1 = objZukei2.lngValue1 + lngOffsetX
                            objZukei2.lngValue2 = objZukei2.lngValue2 + lngOffsetY
                            objZukei2.lngValue3 = objZukei2.lngValue3 + lngOffsetX
                            objZukei2.lngValue4 = objZukei2.lngValue4 + lngOffsetY
                        Case 48
                            objZukei2.lngValue1 = objZukei2.lngValue1 + lngOffsetX
                            objZukei2.lngValue2 = objZukei2.lngValue2 + lngOffsetY
                        Case 49
                            objZukei2.lngValue3 = objZukei2.lngValue3 + lngOffsetX
                            objZukei2.lngValue4 = objZukei2.lngValue4 + lngOffsetY
                    End Select

                    If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                        objZukei2.Draw(intHdc)
                    End If
                    objZukei2 = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next
                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()

            ' Modes 67 and 68 drag one end of a selected segment; in phase 9 the adjoining
            ' segment's shared end is dragged along with it.
            Case 67, 68
                intHdc = L.GetClientDC
                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)
                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)
                For shtCounter = 0 To 1
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect Then Exit For
                    Next

                    ' The neighbour is matched by equal strStrings and a lngValue8 one lower (mode
                    ' 67, type 46) or one higher (mode 68, type 43); a selected segment with
                    ' lngValue8 5 looks for 4 in mode 67 and 6 in mode 68.
                    If L_W.PhaseNo = 9 Then
                        If mintCurrentMode = 67 Then
                            For Each objZukei9 In mcolZukeis
                                If objZukei9.intType = 46 And objZukei9.strStrings = objZukei.strStrings And objZukei9.lngValue8 = objZukei.lngValue8 - 1 Then
                                    Exit For
                                End If
                            Next
                            ' After the loop objZukei9 is checked against the same condition again
                            ' and set to Nothing when it does not match, so a search without a hit
                            ' leaves no neighbour.
                            If Not (objZukei9.intType = 46 And objZukei9.strStrings = objZukei.strStrings And objZukei9.lngValue8 = objZukei.lngValue8 - 1) Then objZukei9 = Nothing
                        Else
                            For Each objZukei9 In mcolZukeis
                                If objZukei9.intType = 43 And objZukei9.strStrings = objZukei.strStrings And objZukei9.lngValue8 = objZukei.lngValue8 + 1 Then
                                    Exit For
                                End If
                            Next
                            If Not (objZukei9.intType = 43 And objZukei9.strStrings = objZukei.strStrings And objZukei9.lngValue8 = objZukei.lngValue8 + 1) Then objZukei9 = Nothing
                        End If
                    Else
                        objZukei9 = Nothing
                    End If

                    ' The selected segment is previewed as type 46 from its four coordinates.
                    objZukei2 = New Zukei
                    objZukei2.intType = 46
                    objZukei2.lngValue1 = objZukei.lngValue1
                    objZukei2.lngValue2 = objZukei.lngValue2
                    objZukei2.lngValue3 = objZukei.lngValue3
                    objZukei2.lngValue4 = objZukei.lngValue4

                    ' A found neighbour is previewed as a type 43 copy of its lngValue1 to
                    ' lngValue6.
                    If Not objZukei9 Is Nothing Then
                        objZukei3 = New Zukei
                        objZukei3.intType = 43
                        objZukei3.lngValue1 = objZukei9.lngValue1
                        objZukei3.lngValue2 = objZukei9.lngValue2
                        objZukei3.lngValue3 = objZukei9.lngValue3
                        objZukei3.lngValue4 = objZukei9.lngValue4
                        objZukei3.lngValue5 = objZukei9.lngValue5
                        objZukei3.lngValue6 = objZukei9.lngValue6
                    End If


                    If shtCounter = 0 Then
                        lngOffsetX = mlngBeforeX - mlngStartX
                        lngOffsetY = mlngBeforeY - mlngStartY
                    Else
                        lngOffsetX = c2bX(X) - mlngStartX
                        lngOffsetY = c2bY(Y) - mlngStartY
                    End If
                    ' Mode 67 moves the selected segment's first point and the neighbour's second
                    ' point by the same offset; mode 68 moves the selected second point and the
                    ' neighbour's first point, so the shared joint stays together.
                    If mintCurrentMode = 67 Then
                        objZukei2.lngValue1 = objZukei.lngValue1 + lngOffsetX
                        objZukei2.lngValue2 = objZukei.lngValue2 + lngOffsetY
                        If Not objZukei3 Is Nothing Then
                            objZukei3.lngValue3 = objZukei9.lngValue3 + lngOffsetX
                            objZukei3.lngValue4 = objZukei9.lngValue4 + lngOffsetY
                        End If
                    Else
                        objZukei2.lngValue3 = objZukei.lngValue3 + lngOffsetX
                        objZukei2.lngValue4 = objZukei.lngValue4 + lngOffsetY
                        If Not objZukei3 Is Nothing Then
                            objZukei3.lngValue1 = objZukei9.lngValue1 + lngOffsetX
                            objZukei3.lngValue2 = objZukei9.lngValue2 + lngOffsetY
                        End If
                    End If


                    ' The segment and its neighbour are drawn under the same sentinel check, so
                    ' each pass erases or draws both together.
                    If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                        objZukei2.Draw(intHdc)
                        If Not objZukei3 Is Nothing Then
                            objZukei3.Draw(intHdc)
                        End If
                    End If
                    ' Clearing all four references ends the pass with no leftover shape; objZukei3
                    ' in particular would otherwise be drawn again in the next pass if no new
                    ' neighbour copy is built there.
                    objZukei2 = Nothing
                    objZukei = Nothing
                    objZukei3 = Nothing
                    objZukei9 = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next
                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()
                '20061013 ケーブルラック対応 ->
            Case 72, 73
                ' Modes 72 and 73 drag an end of a selected type 53 segment together with the
                ' adjoining type 53 segment, matched by lngValue8 alone.
                intHdc = L.GetClientDC
                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)

                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)

                For shtCounter = 0 To 1
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect Then Exit For
                    Next

                    ' Mode 72 looks for lngValue8 one lower and sets objZukei9 to Nothing when the
                    ' search ends without a match.
                    If mintCurrentMode = 72 Then
                        For Each objZukei9 In mcolZukeis
                            If objZukei9.intType = 53 And objZukei9.lngValue8 = objZukei.lngValue8 - 1 Then
                                Exit For
                            End If
                        Next
                        If Not (objZukei9.intType = 53 And objZukei9.lngValue8 = objZukei.lngValue8 - 1) Then objZukei9 = Nothing
                    Else
                        ' Mode 73 looks for lngValue8 one higher and, if none exists, for the
                        ' first number of the same hundreds block: with lngValue8 305 and no 306,
                        ' shtGroup is Int(305 / 100) = 3 and the search looks for 301.
                        shtFound = 0
                        For Each objZukei9 In mcolZukeis
                            If objZukei9.intType = 53 And objZukei9.lngValue8 = objZukei.lngValue8 + 1 Then
                                shtFound = 1
                                Exit For
                            End If
                        Next
                        If shtFound = 0 Then
                            shtGroup = Int(objZukei.lngValue8 / 100)
                            For Each objZukei9 In mcolZukeis
                                If objZukei9.intType = 53 And objZukei9.lngValue8 = shtGroup * 100 + 1 Then
                                    shtFound = 1
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                    ' Both the selected segment and its neighbour are previewed as type 53 copies
                    ' of their first six values.
                    objZukei2 = New Zukei
                    objZukei2.intType = 53
                    objZukei2.lngValue1 = objZukei.lngValue1
                    objZukei2.lngValue2 = objZukei.lngValue2
                    objZukei2.lngValue3 = objZukei.lngValue3
                    objZukei2.lngValue4 = objZukei.lngValue4
                    objZukei2.lngValue5 = objZukei.lngValue5
                    objZukei2.lngValue6 = objZukei.lngValue6

                    If Not objZukei9 Is Nothing Then
                        objZukei3 = New Zukei
                        objZukei3.intType = 53
                        objZukei3.lngValue1 = objZukei9.lngValue1
                        objZukei3.lngValue2 = objZukei9.lngValue2
                        objZukei3.lngValue3 = objZukei9.lngValue3
                        objZukei3.lngValue4 = objZukei9.lngValue4
                        objZukei3.lngValue5 = objZukei9.lngValue5
                        objZukei3.lngValue6 = objZukei9.lngValue6
                    End If


                    If shtCounter = 0 Then
                        lngOffsetX = mlngBeforeX - mlngStartX
                        lngOffsetY = mlngBeforeY - mlngStartY
                    Else
                        lngOffsetX = c2bX(X) - mlngStartX
                        lngOffsetY = c2bY(Y) - mlngStartY
                    End If
                    ' The joint is handled as in modes 67 and 68: mode 72 shifts the selected
                    ' first point and the neighbour's second point, mode 73 the selected second
                    ' point and the neighbour's first point.
                    If mintCurrentMode = 72 Then
                        objZukei2.lngValue1 = objZukei.lngValue1 + lngOffsetX
                        objZukei2.lngValue2 = objZukei.lngValue2 + lngOffsetY
                        If Not objZukei3 Is Nothing Then
                            objZukei3.lngValue3 = objZukei9.lngValue3 + lngOffsetX
                            objZukei3.lngValue4 = objZukei9.lngValue4 + lngOffsetY
                        End If
                    Else
                        objZukei2.lngValue3 = objZukei.lngValue3 + lngOffsetX
                        objZukei2.lngValue4 = objZukei.lngValue4 + lngOffsetY
                        If Not objZukei3 Is Nothing Then
                            objZukei3.lngValue1 = objZukei9.lngValue1 + lngOffsetX
                            objZukei3.lngValue2 = objZukei9.lngValue2 + lngOffsetY
                        End If
                    End If


                    If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                        objZukei2.Draw(intHdc)
                        If Not objZukei3 Is Nothing Then
                            objZukei3.Draw(intHdc)
                        End If
                    End If
                    objZukei2 = Nothing
                    objZukei = Nothing
                    objZukei3 = Nothing
                    objZukei9 = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next
                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()
                '20061013 ケーブルラック対応 <-

                '20060705 ケーブルラック支持部対応 ->
            Case 50, 51, 52, 53, 54
                ' Modes 50 to 54 preview a type 18 box: 50 moves it, 51 to 54 resize it from one
                ' corner while keeping the proportion of lngValue5 to lngValue6.
                intHdc = L.GetClientDC
                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)

                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)

                For shtCounter = 0 To 1
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect Then Exit For
                    Next

                    ' The copy starts from the selected shape's position and extents with an empty
                    ' strStrings.
                    objZukei2 = New Zukei
                    objZukei2.intType = 18
                    objZukei2.lngValue1 = objZukei.lngValue1
                    objZukei2.lngValue2 = objZukei.lngValue2
                    objZukei2.lngValue5 = objZukei.lngValue5
                    objZukei2.lngValue6 = objZukei.lngValue6
                    objZukei2.strStrings = ""
                    If shtCounter = 0 Then
                        lngOffsetX = mlngBeforeX - mlngStartX
                        lngOffsetY = mlngBeforeY - mlngStartY
                    Else
                        lngOffsetX = c2bX(X) - mlngStartX
                        lngOffsetY = c2bY(Y) - mlngStartY
                    End If
                    Select Case mintCurrentMode
                        Case 50
                            objZukei2.lngValue1 = objZukei2.lngValue1 + lngOffsetX
                            objZukei2.lngValue2 = objZukei2.lngValue2 + lngOffsetY

                        Case 51
                            ' Mode 51 moves the corner at the origin. The two ratios are the new
                            ' width and height relative to the old, and the smaller wins, the
                            ' other extent following the original aspect. With width 100, height
                            ' 50 and offsets 20 and 5: 80/100 = 0.8 beats 45/50 = 0.9, giving an
                            ' 80 by 40 box whose origin moves 20 in X and 10 in Y.
                            If (objZukei.lngValue5 - lngOffsetX) / objZukei.lngValue5 < (objZukei.lngValue6 - lngOffsetY) / objZukei.lngValue6 Then
                                objZukei2.lngValue1 = objZukei.lngValue1 + lngOffsetX
                                objZukei2.lngValue2 = objZukei.lngValue2 + objZukei.lngValue6 - ((objZukei.lngValue5 - lngOffsetX) * objZukei.lngValue6) / objZukei.lngValue5
                                objZukei2.lngValue5 = objZukei.lngValue5 - lngOffsetX
                                objZukei2.lngValue6 = ((objZukei.lngValue5 - lngOffsetX) * objZukei.lngValue6) / objZukei.lngValue5

                                ' A width under 10 becomes 10 and the height follows the aspect
                                ' (10 * 50 / 100 = 5 in the example above), with the origin
                                ' recomputed so the far corner stays where it was.
                                If objZukei2.lngValue5 < 10 Then
                                    objZukei2.lngValue1 = objZukei.lngValue1 + objZukei.lngValue5 - 10
                                    objZukei2.lngValue2 = objZukei.lngValue2 + objZukei.lngValue6 - (10 * objZukei.lngValue6) / objZukei.lngValue5
                                    objZukei2.lngValue5 = 10
                                    objZukei2.lngValue6 = (10 * objZukei.lngValue6) / objZukei.lngValue5
                                End If
                            Else
                                ' Here the height ratio is the smaller, so the height follows the
                                ' pointer and the width is derived from it; its clamp keeps the
                                ' height at 10.
                                objZukei2.lngValue1 = objZukei.lngValue1 + objZukei.lngValue5 - ((objZukei.lngValue6 - lngOffsetY) * objZukei.lngValue5) / objZukei.lngValue6
                                objZukei2.lngValue2 = objZukei.lngValue2 + lngOffsetY
                                objZukei2.lngValue5 = ((objZukei.lngValue6 - lngOffsetY) * objZukei.lngValue5) / objZukei.lngValue6
                                objZukei2.lngValue6 = objZukei.lngValue6 - lngOffsetY

                                If objZukei2.lngValue6 < 10 Then
                                    objZukei2.lngValue1 = objZukei.lngValue1 + objZukei.lngValue5 - (10 * objZukei.lngValue5) / objZukei.lngValue6
                                    objZukei2.lngValue2 = objZukei.lngValue2 + objZukei.lngValue6 - 10
                                    objZukei2.lngValue5 = (10 * objZukei.lngValue5) / objZukei.lngValue6
                                    objZukei2.lngValue6 = 10
                                End If
                            End If
                        Case 52
                            ' Mode 52 moves the corner at lngValue1 + lngValue5 horizontally and
                            ' at lngValue2 vertically: lngValue1 stays, and lngValue2 moves so
                            ' that lngValue2 + lngValue6 stays fixed.
                            If (objZukei.lngValue5 + lngOffsetX) / objZukei.lngValue5 < (objZukei.lngValue6 - lngOffsetY) / objZukei.lngValue6 Then

                                objZukei2.lngValue2 = objZukei.lngValue2 + objZukei.lngValue6 - ((objZukei.lngValue5 + lngOffsetX) * objZukei.lngValue6) / objZukei.lngValue5
                                objZukei2.lngValue5 = objZukei.lngValue5 + lngOffsetX
                                objZukei2.lngValue6 = ((objZukei.lngValue5 + lngOffsetX) * objZukei.lngValue6) / objZukei.lngValue5

                                If objZukei2.lngValue5 < 10 Then
                                    objZukei2.lngValue2 = objZukei.lngValue2 + objZukei.lngValue6 - (10 * objZukei.lngValue6) / objZukei.lngValue5
                                    objZukei2.lngValue5 = 10
                                    objZukei2.lngValue6 = (10 * objZukei.lngValue6) / objZukei.lngValue5
                                End If
                            Else
                                objZukei2.lngValue2 = objZukei.lngValue2 + lngOffsetY
                                objZukei2.lngValue5 = ((objZukei.lngValue6 - lngOffsetY) * objZukei.lngValue5) / objZukei.lngValue6
                                objZukei2.lngValue6 = objZukei.lngValue6 - lngOffsetY

                                If objZukei2.lngValue6 < 10 Then
                                    objZukei2.lngValue2 = objZukei.lngValue2 + objZukei.lngValue6 - 10
                                    objZukei2.lngValue5 = (10 * objZukei.lngValue5) / objZukei.lngValue6
                                    objZukei2.lngValue6 = 10
                                End If
                            End If

                        Case 53
                            ' Mode 53 moves the corner opposite the origin, so lngValue1/lngValue2
                            ' of the copy stay as copied and only the extents are scaled.
                            If (objZukei.lngValue5 + lngOffsetX) / objZukei.lngValue5 < (objZukei.lngValue6 + lngOffsetY) / objZukei.lngValue6 Then

                                objZukei2.lngValue5 = objZukei.lngValue5 + lngOffsetX
                                objZukei2.lngValue6 = ((objZukei.lngValue5 + lngOffsetX) * objZukei.lngValue6) / objZukei.lngValue5

                                If objZukei2.lngValue5 < 10 Then
                                    objZukei2.lngValue5 = 10
                                    objZukei2.lngValue6 = (10 * objZukei.lngValue6) / objZukei.lngValue5
                                End If
                            Else
                                objZukei2.lngValue5 = ((objZukei.lngValue6 + lngOffsetY) * objZukei.lngValue5) / objZukei.lngValue6
                                objZukei2.lngValue6 = objZukei.lngValue6 + lngOffsetY

                                If objZukei2.lngValue6 < 10 Then
                                    objZukei2.lngValue5 = (10 * objZukei.lngValue5) / objZukei.lngValue6
                                    objZukei2.lngValue6 = 10
                                End If
                            End If
                        Case 54
                            ' Mode 54 moves the corner at lngValue1 horizontally and at lngValue2
                            ' + lngValue6 vertically: lngValue2 stays, and lngValue1 moves so that
                            ' lngValue1 + lngValue5 stays fixed.
                            If (objZukei.lngValue5 - lngOffsetX) / objZukei.lngValue5 < (objZukei.lngValue6 + lngOffsetY) / objZukei.lngValue6 Then

                                objZukei2.lngValue1 = objZukei.lngValue1 + lngOffsetX
                                objZukei2.lngValue5 = objZukei.lngValue5 - lngOffsetX
                                objZukei2.lngValue6 = ((objZukei.lngValue5 - lngOffsetX) * objZukei.lngValue6) / objZukei.lngValue5

                                If objZukei2.lngValue5 < 10 Then
                                    objZukei2.lngValue1 = objZukei.lngValue1 + objZukei.lngValue5 - 10
                                    objZukei2.lngValue5 = 10
                                    objZukei2.lngValue6 = (10 * objZukei.lngValue6) / objZukei.lngValue5
                                End If
                            Else
                                objZukei2.lngValue1 = objZukei.lngValue1 + objZukei.lngValue5 - ((objZukei.lngValue6 + lngOffsetY) * objZukei.lngValue5) / objZukei.lngValue6
                                objZukei2.lngValue5 = ((objZukei.lngValue6 + lngOffsetY) * objZukei.lngValue5) / objZukei.lngValue6
                                objZukei2.lngValue6 = objZukei.lngValue6 + lngOffsetY

                                If objZukei2.lngValue6 < 10 Then
                                    objZukei2.lngValue1 = objZukei.lngValue1 + objZukei.lngValue5 - (10 * objZukei.lngValue5) / objZukei.lngValue6
                                    objZukei2.lngValue5 = (10 * objZukei.lngValue5) / objZukei.lngValue6
                                    objZukei2.lngValue6 = 10
                                End If
                            End If


                    End Select

                    ' The sentinel check applies to both passes here too; pass 1 passes it because
                    ' pass 0 has already stored the pointer position.
                    If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                        objZukei2.Draw(intHdc)
                    End If
                    objZukei2 = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next
                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()
                '20060705 ケーブルラック支持部対応 <-
            Case 55
                ' Mode 55 moves a selected shape by the full offset, previewed as a type 0 box
                ' from its lngValue1/lngValue2 and lngValue5/lngValue6.
                intHdc = L.GetClientDC

                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)

                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)

                For shtCounter = 0 To 1
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect Then Exit For
                    Next

                    objZukei2 = New Zukei
                    objZukei2.intType = 0
                    objZukei2.lngValue1 = objZukei.lngValue1
                    objZukei2.lngValue2 = objZukei.lngValue2
                    objZukei2.lngValue5 = objZukei.lngValue5
                    objZukei2.lngValue6 = objZukei.lngValue6

                    If shtCounter = 0 Then
                        lngOffsetX = mlngBeforeX - mlngStartX
                        lngOffsetY = mlngBeforeY - mlngStartY
                    Else
                        lngOffsetX = c2bX(X) - mlngStartX
                        lngOffsetY = c2bY(Y) - mlngStartY
                    End If

                    objZukei2.lngValue1 = objZukei2.lngValue1 + lngOffsetX
                    objZukei2.lngValue2 = objZukei2.lngValue2 + lngOffsetY

                    If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                        objZukei2.Draw(intHdc)
                    End If
                    objZukei2 = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next
                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()

            ' Mode 56 keeps both points of a type 43 preview where they are and moves only its
            ' lngValue5/lngValue6 by the offset.
            Case 56
                intHdc = L.GetClientDC

                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)

                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)

                For shtCounter = 0 To 1
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect Then Exit For
                    Next

                    objZukei2 = New Zukei
                    objZukei2.intType = 43
                    objZukei2.lngValue1 = objZukei.lngValue1
                    objZukei2.lngValue2 = objZukei.lngValue2
                    objZukei2.lngValue3 = objZukei.lngValue3
                    objZukei2.lngValue4 = objZukei.lngValue4

                    If shtCounter = 0 Then
                        lngOffsetX = mlngBeforeX - mlngStartX
                        lngOffsetY = mlngBeforeY - mlngStartY
                    Else
                        lngOffsetX = c2bX(X) - mlngStartX
                        lngOffsetY = c2bY(Y) - mlngStartY
                    End If

                    ' The new values are the selected shape's values plus the total offset, so the
                    ' result does not depend on earlier moves.
                    objZukei2.lngValue5 = objZukei.lngValue5 + lngOffsetX
                    objZukei2.lngValue6 = objZukei.lngValue6 + lngOffsetY

                    If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                        objZukei2.Draw(intHdc)
                    End If
                    objZukei2 = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next
                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()
            ' Modes 57 and 58 move one end of a selected type 43 segment; in phase 9 the type 43
            ' neighbour with the same strStrings and a lngValue8 one lower (57) or one higher (58)
            ' moves its shared end as well.
            Case 57, 58
                intHdc = L.GetClientDC()

                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)

                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)

                For shtCounter = 0 To 1
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect Then Exit For
                    Next

                    ' Outside phase 9 no neighbour is searched for and only the selected segment
                    ' is drawn.
                    If L_W.PhaseNo = 9 Then
                        If mintCurrentMode = 57 Then
                            For Each objZukei9 In mcolZukeis
                                If objZukei9.intType = 43 And objZukei9.strStrings = objZukei.strStrings And objZukei9.lngValue8 = objZukei.lngValue8 - 1 Then
                                    Exit For
                                End If
                            Next
                        Else
                            For Each objZukei9 In mcolZukeis
                                If objZukei9.intType = 43 And objZukei9.strStrings = objZukei.strStrings And objZukei9.lngValue8 = objZukei.lngValue8 + 1 Then
                                    Exit For
                                End If
                            Next
                        End If
                    Else
                        objZukei9 = Nothing
                    End If

                    ' The selected segment is previewed as a type 43 copy of its lngValue1 to
                    ' lngValue6.
                    objZukei2 = New Zukei
                    objZukei2.intType = 43
                    objZukei2.lngValue1 = objZukei.lngValue1
                    objZukei2.lngValue2 = objZukei.lngValue2
                    objZukei2.lngValue3 = objZukei.lngValue3
                    objZukei2.lngValue4 = objZukei.lngValue4
                    objZukei2.lngValue5 = objZukei.lngValue5
                    objZukei2.lngValue6 = objZukei.lngValue6

                    If Not objZukei9 Is Nothing Then
                        objZukei3 = New Zukei
                        objZukei3.intType = 43
                        objZukei3.lngValue1 = objZukei9.lngValue1
                        objZukei3.lngValue2 = objZukei9.lngValue2
                        objZukei3.lngValue3 = objZukei9.lngValue3
                        objZukei3.lngValue4 = objZukei9.lngValue4
                        objZukei3.lngValue5 = objZukei9.lngValue5
                        objZukei3.lngValue6 = objZukei9.lngValue6
                    End If

                    If shtCounter = 0 Then
                        lngOffsetX = mlngBeforeX - mlngStartX
                        lngOffsetY = mlngBeforeY - mlngStartY
                    Else
                        lngOffsetX = c2bX(X) - mlngStartX
                        lngOffsetY = c2bY(Y) - mlngStartY
                    End If

                    ' Mode 57 shifts the selected first point and the neighbour's second point;
                    ' mode 58 the selected second point and the neighbour's first point, so the
                    ' shared joint stays together.
                    If mintCurrentMode = 57 Then
                        objZukei2.lngValue1 = objZukei.lngValue1 + lngOffsetX
                        objZukei2.lngValue2 = objZukei.lngValue2 + lngOffsetY

                        If Not objZukei3 Is Nothing Then
                            objZukei3.lngValue3 = objZukei9.lngValue3 + lngOffsetX
                            objZukei3.lngValue4 = objZukei9.lngValue4 + lngOffsetY
                        End If

                    Else
                        objZukei2.lngValue3 = objZukei.lngValue3 + lngOffsetX
                        objZukei2.lngValue4 = objZukei.lngValue4 + lngOffsetY

                        If Not objZukei3 Is Nothing Then
                            objZukei3.lngValue1 = objZukei9.lngValue1 + lngOffsetX
                            objZukei3.lngValue2 = objZukei9.lngValue2 + lngOffsetY
                        End If

                    End If

                    If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                        objZukei2.Draw(intHdc)
                        If Not objZukei3 Is Nothing Then
                            objZukei3.Draw(intHdc)
                        End If
                    End If

                    ' References are cleared for the same reason as in modes 67 and 68, so no copy
                    ' from this pass is reused in the next.
                    objZukei2 = Nothing
                    objZukei = Nothing
                    objZukei3 = Nothing
                    objZukei9 = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next
                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()
            ' Mode 71 works like mode 56 but on a type 53 preview: the points stay and only
            ' lngValue5/lngValue6 follow the pointer.
            Case 71
                intHdc = L.GetClientDC()

                intPenHandle = CreatePen(0, 1, RGB(255, 255, 0))
                intPrevPenHandle = SelectObject(intHdc, intPenHandle)

                lngPrevDrawMode = SetROP2(intHdc, R2_XORPEN)

                For shtCounter = 0 To 1
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect Then Exit For
                    Next

                    objZukei2 = New Zukei
                    objZukei2.intType = 53
                    objZukei2.lngValue1 = objZukei.lngValue1
                    objZukei2.lngValue2 = objZukei.lngValue2
                    objZukei2.lngValue3 = objZukei.lngValue3
                    objZukei2.lngValue4 = objZukei.lngValue4

                    If shtCounter = 0 Then
                        lngOffsetX = mlngBeforeX - mlngStartX
                        lngOffsetY = mlngBeforeY - mlngStartY
                    Else
                        lngOffsetX = c2bX(X) - mlngStartX
                        lngOffsetY = c2bY(Y) - mlngStartY
                    End If

                    ' Both values come from the selected shape plus the total offset from the drag
                    ' start.
                    objZukei2.lngValue5 = objZukei.lngValue5 + lngOffsetX
                    objZukei2.lngValue6 = objZukei.lngValue6 + lngOffsetY

                    If (Not mlngBeforeX = -99999) And (Not mlngBeforeY = -99999) Then
                        objZukei2.Draw(intHdc)
                    End If
                    objZukei2 = Nothing

                    mlngBeforeX = c2bX(X)
                    mlngBeforeY = c2bY(Y)
                Next
                ' As in every preview mode, the previous pen is reselected before the created one
                ' is deleted, then the raster mode is restored and the device context handed back.
                Call SelectObject(intHdc, intPrevPenHandle)
                Call DeleteObject(intPenHandle)
                Call SetROP2(intHdc, lngPrevDrawMode)
                L.ReleaseClientDC()

        End Select


    End Sub


End Module
