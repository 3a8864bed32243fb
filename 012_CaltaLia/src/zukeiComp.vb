' Holds one drawing shape's geometry and settings in public fields and renders it onto a GDI
' device context, tests clicks against it, and supplies resize handles while it is selected. Draw
' dispatches on intType: background and picture shapes load an image through leadLoad and blit it,
' scale, room and range areas get an outline plus a hatched fill, and the no-area box gets a
' dotted grid. HitTest, DrawSelect and GetSizeHandles respond only to the background and picture
' types. Several methods multiply the width and height fields by sngValue9, work with the result,
' then put the originals back. The global gstrLeadCary decides which form's controls and settings
' each method reads.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
''' <summary>
''' 図形クラス
''' </summary>
''' <remarks></remarks>
Friend Class ZukeiComp

	''' <summary>
	''' A ZukeiType value; Draw, HitTest, DrawSelect and GetSizeHandles all branch on it.
	''' </summary>
	Public intType As Short
	''' <summary>
	''' When gstrLeadCary is "frmMainRev", True makes DrawPictureRectangle load the image even while
	''' gintRevZumenDispSW is 1.
	''' </summary>
	Public blnSelect As Boolean
    ''' <summary>
    ''' lngValue1 and lngValue2 are the rectangle's origin. They pass through m2tX/m2tY before
    ''' drawing, but HitTestBox compares them to clicks unconverted.
    ''' </summary>
    Public lngValue1 As Integer
    Public lngValue2 As Integer
    ''' <summary>
    ''' Used by DrawColorBox as an OLE colour for both the outline pen and the choice of hatch
    ''' colour.
    ''' </summary>
    Public lngValue3 As Integer
    Public lngValue4 As Integer
    ''' <summary>
    ''' lngValue5 and lngValue6 are width and height and may be negative; HitTestBox and DrawBoxGrid
    ''' handle both signs.
    ''' </summary>
    Public lngValue5 As Integer
    Public lngValue6 As Integer
    Public lngValue7 As Integer
    Public lngValue8 As Integer
    ''' <summary>
    ''' Scale factor for width and height. A value of 0 is written back as 1 the first time a
    ''' scaling method runs.
    ''' </summary>
    Public sngValue9 As Single
    ''' <summary>
    ''' Image path handed to leadLoad.Load; an empty string skips loading and draws an outline
    ''' instead.
    ''' </summary>
    Public strStrings As String
	Public lngGroopNo As Integer
    Public lngKikiType As Integer
    Public lngDsize As Integer
    Public lngDsizePos As Integer
    Public strKigou As String
    Public lngKigouPos As Integer
    Public strHinban As String
    Public lngRoomID As Integer
    Public lngRoomIDSub As Integer
    Public leadLoad As AxTalsaZa.AxLEAD
    Public lngBezir3Cnt As Short
    ''' <summary>
    ''' Set by Draw to intType after every call, whichever branch ran.
    ''' </summary>
    Public intPreType As Short


	''' <summary>
	''' Starts at 1, so zktFatLine is 2 and so on. Inserting a member renumbers everything after it.
	''' </summary>
	Public Enum ZukeiSubType
		zktLineNormal = 1
		zktFatLine
		zktArrow
		zktDuct1
		zktDuct2
		zktDuct3
		zktDuct4
        zktDuct1h
        zktDuct2h
        zktDuct3h
        zktDuct4h

	End Enum


	''' <summary>
	''' Starts at 0 and is matched against the numeric intType. Inserting or reordering members
	''' changes what stored numbers mean.
	''' </summary>
	Public Enum ZukeiType
		zktBox
		zktScaleArea
		zktRoomArea
		zktExceptionArea
		zktBackground
		zktSymbolFan
		zktSymbolFan2
		zktSymbolFan3
		zktSymbolFan4
		zktSymbolFan5
		zktSymbolFan6
		zktSymbolFan7
		zktSymbolFan8
		zktSymbolFan9
		zktSymbolVent0
		zktSymbolVent1
		zktSymbolVent2
		zktLabel
		zktPicture
		zktFillBox
		zktFillBoxRange
		zktFillBoxNetu
		zktFillBoxQhi
		zktBoxNonArea
		zktLine
		zktText
		zktSymbolMainUnit
		zktSymbolHoodSp
		zktSymbolHoodEx
		zktSymbolVentBox
		zktSymbolYKan
		zktSymbolChanber
		zktSymbolFloorConnOut
		zktSymbolFloorConnIn
		zktSymbolAirOut
		zktSymbolAirIn
		zktSymbolAirOut2
		zktSymbolAirIn2
		zktSymbolAirOut3
		zktSymbolAirIn3
		zktSymbolJUnit
		zktBezier
		zktRangeArea
		zktRatio
        zktBezier3
        zktFillBoxGril
	End Enum

    Public zPointWork(100) As POINTAPI

	''' <summary>
	''' Returns False for every type other than zktBackground and zktPicture. Click coordinates must
	''' be in the same units as lngValue1/lngValue2, because no conversion is applied.
	''' </summary>
	Public Function HitTest(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean

		Dim ix(1) As Integer
		Dim iy(1) As Integer
		Dim dblTemp As Double

		HitTest = False

		Select Case intType
			Case ZukeiType.zktBackground, ZukeiType.zktPicture
				HitTest = HitTestBox(lngClickX, lngClickY)
		End Select

	End Function

	''' <summary>
	''' Types not listed draw nothing, but intPreType is still updated.
	''' </summary>
	Public Sub Draw(ByRef hdc As Integer)

		Dim pt(100) As POINTAPI

		Select Case intType
			Case ZukeiType.zktBackground, ZukeiType.zktPicture
				DrawPictureRectangle(hdc)
            Case ZukeiType.zktScaleArea, ZukeiType.zktRoomArea, ZukeiType.zktRangeArea
                DrawColorBox(hdc)

            Case ZukeiType.zktBoxNonArea
                ' The grid-off checkbox comes from frmCompRev when gstrLeadCary is "frmMainRev",
                ' otherwise from frmComp.
                If gstrLeadCary = "frmMainRev" Then
                    If frmCompRev.chkGridNon.Checked = True Then
                        '背景の方眼紙を描画しない
                    Else
                        DrawBoxGrid(hdc)
                    End If
                Else
                    If frmComp.chkGridNon.Checked = True Then
                        '背景の方眼紙を描画しない
                    Else
                        DrawBoxGrid(hdc)
                    End If
                End If
        End Select

        intPreType = intType
	End Sub

	Private Sub DrawColorBox(ByRef hdc As Integer)

		Dim hBrushOld As Integer
		Dim hBrushNew As Integer
		Dim hBrushStyle As System.Drawing.Drawing2D.HatchBrush
		Dim hBrushColor As System.Drawing.Color
        Dim hPenOld, hPenNew As Integer
        Dim lngValue51 As Integer
        Dim lngValue61 As Integer
		Dim pt As POINTAPI
        Dim gra As System.Drawing.Graphics
        Dim intTabIdx As Short

        ' The width and height are scaled by sngValue9 only for drawing and restored at the end.
        ' Any exit before the restore leaves the scaled extents in the fields. For example,
        ' 200 * 1.5 draws 300 wide.
        lngValue51 = lngValue5
        lngValue61 = lngValue6

        ' The substitution persists in the field, so later calls see 1 instead of 0.
        If sngValue9 = 0 Then sngValue9 = 1

        lngValue5 = CInt(lngValue5 * sngValue9)
        lngValue6 = CInt(lngValue6 * sngValue9)

        ' The outline goes through GDI on hdc with a one-pixel solid pen in the shape's colour.
        hPenNew = CreatePen(PS_SOLID, 1, lngValue3)
        hPenOld = SelectObject(hdc, hPenNew)

        MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), pt)
        LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2))
        LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2) + m2tH(lngValue6))
        LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2) + m2tH(lngValue6))
        LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2))

        ' Only cyan, red, green and lime are recognised. Lime is mapped to LightGreen for the
        ' hatch.
        Select Case lngValue3
            Case ColorTranslator.ToOle(Drawing.Color.Cyan)
                hBrushColor = Drawing.Color.Cyan
            Case ColorTranslator.ToOle(Drawing.Color.Red)
                hBrushColor = Drawing.Color.Red
            Case ColorTranslator.ToOle(Drawing.Color.Green)
                hBrushColor = Drawing.Color.Green
            Case ColorTranslator.ToOle(Drawing.Color.Lime)
                hBrushColor = Drawing.Color.LightGreen
        End Select
        ' Horizontal hatch lines over a transparent background leave whatever lies under the
        ' rectangle visible between the lines.
        hBrushStyle = New Drawing.Drawing2D.HatchBrush(Drawing2D.HatchStyle.Horizontal, hBrushColor, Drawing.Color.Transparent)

        ' The fill is drawn through a .NET Graphics on the selected tab's leadMain control, not
        ' through hdc. Both the "DiaBeemRev" and "frmMainRev" cases use DiaBeemRev; any other
        ' value uses diaBeem.
        If gstrLeadCary = "DiaBeemRev" Then
            intTabIdx = DiaBeemRev.TabControl.SelectedIndex
            gra = DiaBeemRev.leadMain(intTabIdx).CreateGraphics()
            gra.FillRectangle(hBrushStyle, m2tX(lngValue1), m2tY(lngValue2), m2tW(lngValue5), m2tH(lngValue6))
        ElseIf gstrLeadCary = "frmMainRev" Then
            intTabIdx = DiaBeemRev.TabControl.SelectedIndex
            gra = DiaBeemRev.leadMain(intTabIdx).CreateGraphics()
            gra.FillRectangle(hBrushStyle, m2tX(lngValue1), m2tY(lngValue2), m2tW(lngValue5), m2tH(lngValue6))
        Else
            intTabIdx = diaBeem.TabControl.SelectedIndex
            gra = diaBeem.leadMain(intTabIdx).CreateGraphics()
            gra.FillRectangle(hBrushStyle, m2tX(lngValue1), m2tY(lngValue2), m2tW(lngValue5), m2tH(lngValue6))
        End If
        ' The brush and Graphics are created per call and disposed here, so nothing is held
        ' between redraws.
        hBrushStyle.Dispose()
        gra.Dispose()

        ' The old pen must be reselected before DeleteObject, because a GDI object still selected
        ' into a DC is not freed.
        SelectObject(hdc, hPenOld)
        DeleteObject(hPenNew)
        lngValue5 = lngValue51
        lngValue6 = lngValue61

    End Sub


	''' <summary>
	''' Only background and picture shapes produce handles. All three branches draw the same red
	''' box, so handle type does not change how a handle looks.
	''' </summary>
	Public Sub DrawSelect(ByRef hdc As Integer)

		Dim pt As POINTAPI
		Dim colSizeHandles As New Collection
		Dim objSizeHandle As SizeHandle
		Dim strType As String

		Select Case intType
			Case ZukeiType.zktBackground, ZukeiType.zktPicture
				GetSizeHandlesPictureRectangle(colSizeHandles)
		End Select

		' For a picture this draws eight boxes: four corners plus four edge midpoints.
		For Each objSizeHandle In colSizeHandles
			strType = objSizeHandle.strType
			Select Case strType
				Case "Fixed"
					DrawSelectingBox(hdc, m2tX(objSizeHandle.lngX), m2tY(objSizeHandle.lngY), ColorTranslator.ToOle(Drawing.Color.Red))
				Case "Control"
					DrawSelectingBox(hdc, m2tX(objSizeHandle.lngX), m2tY(objSizeHandle.lngY), ColorTranslator.ToOle(Drawing.Color.Red))
				Case Else
					DrawSelectingBox(hdc, m2tX(objSizeHandle.lngX), m2tY(objSizeHandle.lngY), ColorTranslator.ToOle(Drawing.Color.Red))
			End Select
		Next
	End Sub

	''' <summary>
	''' Appends to the caller's collection without clearing it and drops "Fixed" handles. For a
	''' picture, only the four corner handles (LeftTop, RightTop, RightBottom, LeftBottom) are
	''' added.
	''' </summary>
	Public Sub GetSizeHandles(ByRef colSizeHandles As Collection)

		Dim colTempHandles As New Collection
		Dim objSizeHandle As SizeHandle

		Select Case intType
			Case ZukeiType.zktBackground, ZukeiType.zktPicture
				GetSizeHandlesPictureRectangle(colTempHandles)
        End Select


		For Each objSizeHandle In colTempHandles
			If objSizeHandle.strType <> "Fixed" Then
				colSizeHandles.Add(objSizeHandle)
			End If
		Next

	End Sub

	''' <summary>
	''' Works on scaled extents, then restores the fields. Edges count as hits because both
	''' comparisons are inclusive.
	''' </summary>
	Private Function HitTestBox(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean

		Dim ix(1) As Integer
		Dim iy(1) As Integer
		Dim dblTemp As Double
        Dim dblValue5 As Integer
        Dim dblValue6 As Integer

        ' These locals are Integer despite their prefix and hold the unscaled width and height
        ' until the restore.
        dblValue5 = lngValue5
        dblValue6 = lngValue6
        If sngValue9 = 0 Then sngValue9 = 1

        lngValue5 = CInt(lngValue5 * sngValue9)
        lngValue6 = CInt(lngValue6 * sngValue9)
		HitTestBox = False

		ix(0) = lngValue1
		iy(0) = lngValue2
        ix(1) = lngValue1 + lngValue5
        iy(1) = lngValue2 + lngValue6

        ' With a negative extent the bounds are swapped so that ix(0) stays the smaller value. For
        ' example, lngValue1 = 100 and a scaled width of -40 give a range of 60 to 100.
        If lngValue5 < 0 Then
            ix(0) = lngValue1 + lngValue5
            ix(1) = lngValue1
        End If
        If lngValue6 < 0 Then
            iy(0) = lngValue2 + lngValue6
            iy(1) = lngValue2
        End If

        If (ix(0) <= lngClickX) And (lngClickX <= ix(1)) And (iy(0) <= lngClickY) And (lngClickY <= iy(1)) Then
            HitTestBox = True
        End If

        lngValue5 = dblValue5
        lngValue6 = dblValue6

	End Function

	''' <summary>
	''' Draws at the unscaled lngValue5/lngValue6 and does not apply sngValue9.
	''' </summary>
	Private Sub DrawPictureRectangle(ByRef hdc As Integer)

		Dim mywidth As Integer
		Dim pt As POINTAPI
        Dim chksize1, chksize2 As String

        If (strStrings = "") Then
            mywidth = 0
        Else

            ' Load failures are ignored; mywidth then takes whatever leadLoad.Bitmap holds, and a
            ' zero falls through to the outline branch.
            On Error Resume Next

            If gstrLeadCary = "frmMainRev" Then
                If blnSelect = True Then
                    leadLoad.Load(strStrings, 24, 1, 1)
                Else
                    ' In the review form with display switched off, the bitmap is cleared instead
                    ' of loaded. Together with the check at 338 this draws nothing at all.
                    If gintRevZumenDispSW = 1 Then
                        leadLoad.Bitmap = 0
                        mywidth = 0
                    Else
                        leadLoad.Load(strStrings, 24, 1, 1)
                    End If
                End If
            Else
                leadLoad.Load(strStrings, 24, 1, 1)
            End If
            mywidth = leadLoad.Bitmap
            On Error GoTo 0

        End If

        If blnSelect = True Then
        End If

		If mywidth = 0 Then

            '図を描画しない
            If (gstrLeadCary = "frmMainRev") And (gintRevZumenDispSW = 1) Then
                Exit Sub
            End If

			MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), pt)
			LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2))
			LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2) + m2tH(lngValue6))
			LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2) + m2tH(lngValue6))
			LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2))

		Else

            ' Compares the horizontal and vertical image-to-box ratios rounded to two decimals. If
            ' they differ, the height is recomputed from the bitmap's aspect ratio and kept in the
            ' field. Example: an 800x600 bitmap with width 400 and height 200 gives "2.00" against
            ' "3.00", so lngValue6 becomes 600 / 800 * 400 = 300.
            chksize1 = Format(leadLoad.BitmapWidth / lngValue5, "0.00")
            chksize2 = Format(leadLoad.BitmapHeight / lngValue6, "0.00")
            If chksize1 <> chksize2 Then
                lngValue6 = leadLoad.BitmapHeight / leadLoad.BitmapWidth * lngValue5

            End If

			On Error Resume Next
            ' The bitmap is resized to the target pixel size first, so BitBlt's straight SRCCOPY
            ' copies it 1:1. Errors in resizing or copying are ignored.
            leadLoad.Size(m2tW(lngValue5), m2tH(lngValue6), 0)

            BitBlt(hdc, m2tX(lngValue1), m2tY(lngValue2), m2tW(lngValue5), m2tH(lngValue6), leadLoad.GetBitmapDC(), 0, 0, SRCCOPY)
			' Releases the DC obtained from GetBitmapDC on the previous line.
			leadLoad.ReleaseBitmapDC()

			On Error GoTo 0
		End If

	End Sub

    ''' <summary>
    ''' Adds eight handles clockwise from the top-left. The corners carry a named type and a
    ''' diagonal resize cursor; the edge midpoints are "Fixed" with the default cursor. Positions
    ''' use unscaled extents.
    ''' </summary>
    Private Sub GetSizeHandlesPictureRectangle(ByRef colHandles As Collection)

        Dim objSizeHandle As SizeHandle

        objSizeHandle = New SizeHandle
        objSizeHandle.lngX = lngValue1
        objSizeHandle.lngY = lngValue2
        objSizeHandle.strType = "LeftTop"
        objSizeHandle.intMousePointer = MousePointerConstants.vbSizeNWSE
        colHandles.Add(objSizeHandle)
        objSizeHandle = Nothing

        objSizeHandle = New SizeHandle
        ' With Option Strict Off, the floating division result is converted to Integer on
        ' assignment using banker's rounding. For example, 100 + 101 / 2 = 150.5 is stored as 150.
        objSizeHandle.lngX = lngValue1 + lngValue5 / 2
        objSizeHandle.lngY = lngValue2
        objSizeHandle.strType = "Fixed"
        objSizeHandle.intMousePointer = MousePointerConstants.vbDefault
        colHandles.Add(objSizeHandle)
        objSizeHandle = Nothing

        objSizeHandle = New SizeHandle
        objSizeHandle.lngX = lngValue1 + lngValue5
        objSizeHandle.lngY = lngValue2
        objSizeHandle.strType = "RightTop"
        objSizeHandle.intMousePointer = MousePointerConstants.vbSizeNESW
        colHandles.Add(objSizeHandle)
        objSizeHandle = Nothing

        objSizeHandle = New SizeHandle
        objSizeHandle.lngX = lngValue1 + lngValue5
        objSizeHandle.lngY = lngValue2 + lngValue6 / 2
        objSizeHandle.strType = "Fixed"
        objSizeHandle.intMousePointer = MousePointerConstants.vbDefault
        colHandles.Add(objSizeHandle)
        objSizeHandle = Nothing

        objSizeHandle = New SizeHandle
        objSizeHandle.lngX = lngValue1 + lngValue5
        objSizeHandle.lngY = lngValue2 + lngValue6
        objSizeHandle.strType = "RightBottom"
        objSizeHandle.intMousePointer = MousePointerConstants.vbSizeNWSE
        colHandles.Add(objSizeHandle)
        objSizeHandle = Nothing

        objSizeHandle = New SizeHandle
        objSizeHandle.lngX = lngValue1 + lngValue5 / 2
        objSizeHandle.lngY = lngValue2 + lngValue6
        objSizeHandle.strType = "Fixed"
        objSizeHandle.intMousePointer = MousePointerConstants.vbDefault
        colHandles.Add(objSizeHandle)
        objSizeHandle = Nothing

        objSizeHandle = New SizeHandle
        objSizeHandle.lngX = lngValue1
        objSizeHandle.lngY = lngValue2 + lngValue6
        objSizeHandle.strType = "LeftBottom"
        objSizeHandle.intMousePointer = MousePointerConstants.vbSizeNESW
        colHandles.Add(objSizeHandle)
        objSizeHandle = Nothing

        objSizeHandle = New SizeHandle
        objSizeHandle.lngX = lngValue1
        objSizeHandle.lngY = lngValue2 + lngValue6 / 2
        objSizeHandle.strType = "Fixed"
        objSizeHandle.intMousePointer = MousePointerConstants.vbDefault
        colHandles.Add(objSizeHandle)
        objSizeHandle = Nothing

    End Sub

	''' <summary>
	''' Same eight positions as the picture version, but every handle is "Fixed" with the default
	''' cursor.
	''' </summary>
	Private Sub GetSizeHandlesTextRectangle(ByRef colHandles As Collection)

		Dim objSizeHandle As SizeHandle

		objSizeHandle = New SizeHandle
		objSizeHandle.lngX = lngValue1
		objSizeHandle.lngY = lngValue2
		objSizeHandle.strType = "Fixed"
		objSizeHandle.intMousePointer = MousePointerConstants.vbDefault
		colHandles.Add(objSizeHandle)
		objSizeHandle = Nothing

		objSizeHandle = New SizeHandle
		objSizeHandle.lngX = lngValue1 + lngValue5 / 2
		objSizeHandle.lngY = lngValue2
		objSizeHandle.strType = "Fixed"
		objSizeHandle.intMousePointer = MousePointerConstants.vbDefault
		colHandles.Add(objSizeHandle)
		objSizeHandle = Nothing

		objSizeHandle = New SizeHandle
		objSizeHandle.lngX = lngValue1 + lngValue5
		objSizeHandle.lngY = lngValue2
		objSizeHandle.strType = "Fixed"
		objSizeHandle.intMousePointer = MousePointerConstants.vbDefault
		colHandles.Add(objSizeHandle)
		objSizeHandle = Nothing

		objSizeHandle = New SizeHandle
		objSizeHandle.lngX = lngValue1 + lngValue5
		objSizeHandle.lngY = lngValue2 + lngValue6 / 2
		objSizeHandle.strType = "Fixed"
		objSizeHandle.intMousePointer = MousePointerConstants.vbDefault
		colHandles.Add(objSizeHandle)
		objSizeHandle = Nothing

		objSizeHandle = New SizeHandle
		objSizeHandle.lngX = lngValue1 + lngValue5
		objSizeHandle.lngY = lngValue2 + lngValue6
		objSizeHandle.strType = "Fixed"
		objSizeHandle.intMousePointer = MousePointerConstants.vbDefault
		colHandles.Add(objSizeHandle)
		objSizeHandle = Nothing

		objSizeHandle = New SizeHandle
		objSizeHandle.lngX = lngValue1 + lngValue5 / 2
		objSizeHandle.lngY = lngValue2 + lngValue6
		objSizeHandle.strType = "Fixed"
		objSizeHandle.intMousePointer = MousePointerConstants.vbDefault
		colHandles.Add(objSizeHandle)
		objSizeHandle = Nothing

		objSizeHandle = New SizeHandle
		objSizeHandle.lngX = lngValue1
		objSizeHandle.lngY = lngValue2 + lngValue6
		objSizeHandle.strType = "Fixed"
		objSizeHandle.intMousePointer = MousePointerConstants.vbDefault
		colHandles.Add(objSizeHandle)
		objSizeHandle = Nothing

		objSizeHandle = New SizeHandle
		objSizeHandle.lngX = lngValue1
		objSizeHandle.lngY = lngValue2 + lngValue6 / 2
		objSizeHandle.strType = "Fixed"
		objSizeHandle.intMousePointer = MousePointerConstants.vbDefault
		colHandles.Add(objSizeHandle)
		objSizeHandle = Nothing

	End Sub

	''' <summary>
	''' Draws a 7x7 pixel outline centred on the point, then fills a 5x5 interior. For lngX = 50,
	''' the outline spans 47 to 53 and FillRect covers 48 to 52, because its right and bottom edges
	''' are exclusive.
	''' </summary>
	Private Sub DrawSelectingBox(ByRef hdc As Integer, ByRef lngX As Integer, ByRef lngY As Integer, ByRef lngColor As Integer)

		Dim hPenNew, hPenOld As Integer
		Dim hBrushNew, hBrushOld As Integer
		Dim pt As POINTAPI
		Dim rc As RECT

		' The outline pen contrasts with the fill colour: white gets a black pen, black or red
		' gets a white pen.
		Select Case lngColor
			Case ColorTranslator.ToOle(Drawing.Color.White)
				hPenNew = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Drawing.Color.Black))
				hPenOld = SelectObject(hdc, hPenNew)
			Case ColorTranslator.ToOle(Drawing.Color.Black), ColorTranslator.ToOle(Drawing.Color.Red)
				hPenNew = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Drawing.Color.White))
				hPenOld = SelectObject(hdc, hPenNew)
		End Select
		MoveToEx(hdc, lngX - 3, lngY - 3, pt)
		LineTo(hdc, lngX + 3, lngY - 3)
		LineTo(hdc, lngX + 3, lngY + 3)
		LineTo(hdc, lngX - 3, lngY + 3)
		LineTo(hdc, lngX - 3, lngY - 3)
		SelectObject(hdc, hPenOld)
		DeleteObject(hPenNew)

		' The fill brush matches lngColor; only white, black and red are handled.
		Select Case lngColor
			Case ColorTranslator.ToOle(Drawing.Color.White)
				hBrushNew = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.White))
				hBrushOld = SelectObject(hdc, hBrushNew)
			Case ColorTranslator.ToOle(Drawing.Color.Black)
				hBrushNew = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Black))
				hBrushOld = SelectObject(hdc, hBrushNew)
			Case ColorTranslator.ToOle(Drawing.Color.Red)
				hBrushNew = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Red))
				hBrushOld = SelectObject(hdc, hBrushNew)
		End Select
		With rc
			.Left_Renamed = lngX - 2
			.Right_Renamed = lngX + 3
			.Top = lngY - 2
			.Bottom = lngY + 3
		End With
		FillRect(hdc, rc, hBrushNew)
		SelectObject(hdc, hBrushOld)
		DeleteObject(hBrushNew)

	End Sub

	''' <summary>
	''' Grid lines are spaced by gintGridPit (0, 1 or 2 gives 25, 50 or 100 pixels). In the review
	''' form the spacing follows the zoom, and extra magenta lines mark the chosen cell counts.
	''' </summary>
	Private Sub DrawBoxGrid(ByRef hdc As Integer)
		'背景用方眼紙描画関数
		Dim lngX1 As Integer
		Dim lngY1 As Integer
		Dim sngGrid As Short
		Dim lngX2, lngX3, lngX4 As Integer, lngY2, lngY3, lngY4 As Integer
		Dim i As Integer
		Dim pt As POINTAPI
		Dim hPenOld As Integer
		Dim hPenNew As Integer
		Dim ptPoint(8) As POINTAPI
        Dim lngValue51 As Integer
        Dim lngValue61 As Integer
        Dim hPenOld1, hPenNew1 As Integer
        Dim k As Single

        lngValue51 = lngValue5
        lngValue61 = lngValue6


        If sngValue9 = 0 Then sngValue9 = 1

        lngValue5 = CInt(lngValue5 * sngValue9)
        lngValue6 = CInt(lngValue6 * sngValue9)

        hPenNew = CreatePen(PS_DOT, 1, ColorTranslator.ToOle(Drawing.Color.Gray))

        hPenOld = SelectObject(hdc, hPenNew)

        If gstrLeadCary = "frmMainRev" Then
            ' The first call stores the current zoom as the baseline, so k is 1 until the zoom
            ' changes. Example: baseline 1.0, current zoom 2.0 and gintGridPit 1 give a spacing of
            ' 50 * 2 = 100, rounded into a Short.
            If frmCompRev.gsngZoomFactor = 0 Then
                frmCompRev.gsngZoomFactor = frmCompRev.LEADMain.PaintZoomFactor
            End If
            k = frmCompRev.LEADMain.PaintZoomFactor / frmCompRev.gsngZoomFactor

            Select Case gintGridPit
                Case 0
                    sngGrid = 25 * k '１目盛り間隔
                Case 1
                    sngGrid = 50 * k '１目盛り間隔
                Case 2
                    sngGrid = 100 * k '１目盛り間隔
            End Select

        Else
            Select Case gintGridPit
                Case 0
                    sngGrid = 25 '１目盛り間隔
                Case 1
                    sngGrid = 50 '１目盛り間隔
                Case 2
                    sngGrid = 100 '１目盛り間隔
            End Select
        End If

        Dim wkX1 As Integer
        Dim wkY1 As Integer
        Dim wkX2 As Integer
        Dim wkY2 As Integer
        Dim wkX3 As Integer
        Dim wkY3 As Integer
        ' wkX3/wkY3 are the loop starts and wkX2/wkY2 the ends. With a negative extent they are
        ' taken from the shifted edge rather than from the origin.
        If lngValue5 < 0 Then
            wkX2 = m2tX(lngValue1)
            wkX3 = m2tX(lngValue1) + m2tW(lngValue5)
        Else
            wkX2 = m2tX(lngValue1) + m2tW(lngValue5)
            wkX3 = m2tX(lngValue1)
        End If
        If lngValue6 < 0 Then
            wkY2 = m2tY(lngValue2)
            wkY3 = m2tY(lngValue2) + m2tH(lngValue6)
        Else
            wkY2 = m2tY(lngValue2) + m2tH(lngValue6)
            wkY3 = m2tY(lngValue2)
        End If

        ' The first line is one step in from the start edge, and the end edge is included when it
        ' lands on a step. Example: a start of 0, an end of 100 and a spacing of 25 draw lines at
        ' 25, 50, 75 and 100.
        For lngX1 = wkX3 + sngGrid To wkX2 Step sngGrid

            'グリッド線描画
            MoveToEx(hdc, lngX1, m2tY(lngValue2), pt)
            LineTo(hdc, lngX1, m2tY(lngValue2) + m2tH(lngValue6))

        Next

        For lngY1 = wkY3 + sngGrid To wkY2 Step sngGrid

            'グリッド線描画
            MoveToEx(hdc, m2tX(lngValue1), lngY1, pt)
            LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), lngY1)

        Next
        SelectObject(hdc, hPenOld)
        DeleteObject(hPenNew)

        If gstrLeadCary = "frmMainRev" Then
            '方眼枡数の表示
            hPenNew1 = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Drawing.Color.Magenta))
            hPenOld1 = SelectObject(hdc, hPenNew1)
            Dim sngCntW, sngCntH As Short
            sngCntW = 0
            sngCntH = 0

            ' Highlights the line whose zero-based index equals gintNumGridW - 1, so a setting of
            ' 3 marks the third line. The total count then becomes NumGridW's maximum, which is 4
            ' in the example above.
            For lngX1 = wkX3 + sngGrid To wkX2 Step sngGrid
                If sngCntW = frmCompRev.gintNumGridW - 1 Then
                    MoveToEx(hdc, lngX1, m2tY(lngValue2), pt)
                    LineTo(hdc, lngX1, m2tY(lngValue2) + m2tH(lngValue6))
                End If
                sngCntW = sngCntW + 1
            Next
            frmCompRev.NumGridW.Maximum = sngCntW

            ' Same counting for rows, feeding NumGridH's maximum.
            For lngY1 = wkY3 + sngGrid To wkY2 Step sngGrid
                If sngCntH = frmCompRev.gintNumGridH - 1 Then
                    MoveToEx(hdc, m2tX(lngValue1), lngY1, pt)
                    LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), lngY1)
                End If
                sngCntH = sngCntH + 1
            Next
            frmCompRev.NumGridH.Maximum = sngCntH

            SelectObject(hdc, hPenOld1)
            DeleteObject(hPenNew1)

        End If
        ' Restores the unscaled extents that were saved at the start of this method.
        lngValue5 = lngValue51
        lngValue6 = lngValue61


	End Sub

End Class
