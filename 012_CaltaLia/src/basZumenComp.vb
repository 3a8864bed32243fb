' Shared drawing state and conversion helpers for the pages that host a LEAD image control. The
' m2t functions map stored coordinates to screen space through L_WC's Offset and Ratio fields. The
' c2b functions go the other way, using the control's source and destination rectangles.
' gstrLeadCary picks the form whose control the c2b functions, ChangeMode and ZoomAlign work on,
' so it must be set before any of them is called. ChangeMode stores the active tool in
' mintCurrentMode, and the collections and start/before coordinates are module-level so every form
' sees the same values.
Option Strict Off
Option Explicit On

Imports AxTalsaZa

Module basZumenComp
    ''' <summary>
    ''' Created once when the module loads, so its fields start at zero. With Ratio still 0, every
    ''' m2t result is 0 until a caller sets it.
    ''' </summary>
    Public L_WC As New LinkComp
    ''' <summary>
    ''' Holds "frmMain", "frmMainRev", "DiaBeemRev", "frmImage2JPG" or "frmImage2Rev". Any other
    ''' value, including an unset Nothing, falls to Case Else and uses diaBeem's control for the
    ''' selected tab. c2bW, c2bH and ZoomAlign have no case for the two frmImage2 values, so those
    ''' values also reach diaBeem there.
    ''' </summary>
    Public gstrLeadCary As String
    ' EFW-1001 20090804 Sta --------------------------------------------------------------------------
    'BackGroundImage ver2 2007-9-20 CASキーでの背景貼り付け
    'クラス外パブリック宣言
    Public PreBackGroundValue1 As Double
    Public PreBackGroundValue2 As Double
    Public PreBackGroundValue5 As Double
    Public PreBackGroundValue6 As Double
    ' EFW-1001 20090804 End --------------------------------------------------------------------------
    Public gdblRatioMove As Double
    Public gblnLineSw As Boolean
    Public gintStartSw As Short
    ''' <summary>
    ''' Unvalued members count up by one from the previous value, so Zoom is 1, Select 2, ScaleBox
    ''' 3, BoxMove 24 and BezierChangeEnd 51. The explicit 52 carries on without a gap, and the
    ''' three Bezier3 members after RangeBox 56 become 57, 58 and 59, with the two after them 60 and
    ''' 61.
    ''' </summary>
    Public Enum ModeCode
        mcintModeNone = 0
        mcintModeZoom
        ' EF-39 2005-09-22
        mcintModeSelect
        mcintModeScaleBox
        mcintModeRoomArea
        ' 2005-10-18
        mcintModeExceptionArea

        mcintModeLabelBoxStart
        mcintModeLabelBoxDrag
        mcintModeBoxStart
        mcintModeBoxDrag
        mcintModeFillBoxStart
        ' EF-43 2006-02-21
        mcintModeBoxStartNonArea
        mcintModeBoxDragNonArea
        ' EF-43 2006-02-21
        mcintModeFillBoxDrag
        mcintModeLineStart
        mcintModeLineDrag
        mcintModeFatLineStart
        mcintModeFatLineDrag
        mcintModeArrowStart
        mcintModeArrowDrag
        mcintModeBezierStart
        mcintModeBezierPlot
        mcintModeBezier2Start
        ' EF-15 2005.07.01
        mcintModeBezier2Plot
        ' EF-15 2005.07.01
        mcintModeBoxMove
        ' EF-15 2005.07.01
        mcintModeBoxChangeLT
        mcintModeBoxChangeT
        mcintModeBoxChangeRT
        mcintModeBoxChangeR
        mcintModeBoxChangeRB
        mcintModeBoxChangeB
        mcintModeBoxChangeLB
        mcintModeBoxChangeL
        mcintModeSymbolFanMove
        mcintModeLabelBoxMove
        mcintModeLabelBoxChangeStart
        mcintModeLabelBoxChangeEnd
        mcintModeLabelBoxChangeWidth
        ' EF-15 2005-8-30
        mcintModeLabelBoxChangeWidthHeight
        ' EF-15 2005-8-30
        mcintModeLabelBoxChangeHeight
        ' EF-15 2005-8-30
        mcintModeLineMove
        mcintModeLineChangeStart
        mcintModeLineChangeEnd
        mcintModePictureRectangleMove
        mcintModePictureRectangleChangeLT
        mcintModePictureRectangleChangeRT
        mcintModePictureRectangleChangeRB
        mcintModePictureRectangleChangeLB
        ' EF-15 2005.07.01
        mcintModeTextRectangleMove
        mcintModeBezierChangeControl
        mcintModeBezierChangeStart
        mcintModeBezierChangeEnd
        ' ADD 2009.11.04 Upgrade Developer- Start
        mcintModeBoxChangeLTY = 52
        mcintModeBoxChangeRTY = 53
        mcintModeBoxChangeRBY = 54
        mcintModeBoxChangeLBY = 55
        mcintModeRangeBox = 56
        ' Version 3.1接続対象追加 11/02/01
        mcintModeBezier3Start
        mcintModeBezier3Plot
        mcintModeBezierChangeControl3
        mcintModeBezierChangeStart3
        mcintModeBezierChangeEnd3
        ' ADD 2009.11.04 Upgrade Developer- End
    End Enum
    ''' <summary>
    ''' Standard Win32 GDI and image-loading values, passed as plain numbers to the API functions
    ''' declared below.
    ''' </summary>
    Public Const R2_XORPEN As Short = 7
    Public Const PS_SOLID As Short = 0
    Public Const HS_CROSS As Short = 4
    Public Const IMAGE_BITMAP As Short = 0
    Public Const LR_LOADFROMFILE As Integer = &H10
    Public Const SRCCOPY As Integer = &HCC0020
    Public Const BITSPIXEL As Short = 12
    Public Const LOGPIXELSX As Short = 88
    Public Const TRANSPARENT As Short = 1
    Public Const OPAQUE As Short = 2
    Public Const PS_DOT As Short = 2
    Public Const DEFAULT_CHARSET As Short = 1
    Public Const OUT_DEFAULT_PRECIS As Short = 0
    Public Const CLIP_DEFAULT_PRECIS As Short = 0
    Public Const DEFAULT_QUALITY As Short = 0
    Public Const DEFAULT_PITCH As Short = 0
    Public Const FW_BOLD As Short = 700
    ' Atn2 の円周率（004 の Atn2 と同じ値）
    Public Const m_conPAI As Double = 3.141592
    ' サイズハンドルのマウスポインタ（VB6 の MousePointer 番号。AxLEAD.MousePointer に渡す）
    Public Enum MousePointerConstants
        vbDefault = 0
        vbSizeNESW = 6
        vbSizeNWSE = 8
    End Enum

    ''' <summary>
    ''' A Declare without Ansi or Unicode marshals strings as ANSI, which matches the A entry point
    ''' named in LoadImageA.
    ''' </summary>
    Public Declare Function LoadImage Lib "user32" Alias "LoadImageA" (ByVal hInst As Integer, ByVal lpsz As String, ByVal un1 As Integer, ByVal n1 As Integer, ByVal n2 As Integer, ByVal un2 As Integer) As Integer
    ''' <summary>
    ''' A memory DC from CreateCompatibleDC is the usual source for StretchBlt with SRCCOPY, and
    ''' DeleteDC releases it. Handles are declared as 32-bit Integer.
    ''' </summary>
    Public Declare Function CreateCompatibleDC Lib "gdi32" (ByVal hdc As Integer) As Integer
    Public Declare Function DeleteDC Lib "gdi32" (ByVal hdc As Integer) As Integer
    Public Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer
    Public Declare Function GetClientRect Lib "user32" (ByVal hwnd As Integer, ByRef lpRect As RECT) As Integer

    ''' <summary>
    ''' Two 32-bit fields, matching the layout of the Win32 POINT structure.
    ''' </summary>
    Public Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure

    'EF-27 2006-01-06
    'EF-27 2006-01-06End


    Public mcolZukeis As New Collection
    Public mcolZukeisDuctPlan As New Collection
    Public mcolZukeisEdit2Area As New Collection
    Public mcolSizeHandles As New Collection
    Public mcintRangeMode As Short
    Public mcintRangeSW As Short
    ''' <summary>
    ''' Written only at the end of ChangeMode, after the control's rubber band and pointer have been
    ''' updated.
    ''' </summary>
    Public mintCurrentMode As Short
    Public mlngStartX As Integer
    Public mlngStartY As Integer
    Public mlngBeforeX As Integer
    Public mlngBeforeY As Integer
    Public Declare Function Arc Lib "gdi32" (ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer, ByVal X4 As Integer, ByVal Y4 As Integer) As Integer
    Public mlngBezierSeqNumber As Integer
    Public mintLabelTextIndex As Short
    ''' <summary>
    ''' Nothing until something is assigned.
    ''' </summary>
    Public mzukeiClipboard As ZukeiComp
    Public mlngGroopNo As Integer
    Public mlngBezierSeqNumber3 As Integer
    Public mlngGroopNo3 As Integer
    ''' <summary>
    ''' Starts at 1 rather than 0.
    ''' </summary>
    Public gintGridPit As Short = 1
    Public gstrFileName As String

    Public gintRevZumenDispSW As Short = 0
    ''' <summary>
    ''' Scales by the fixed factor 3.9375, and Option Strict Off rounds the Double back to Integer.
    ''' For example 10 gives 39.375, stored as 39.
    ''' </summary>
    Public Function m2b(ByRef lngValue As Integer) As Integer
        m2b = lngValue * 3.9375
    End Function
    ''' <summary>
    ''' Subtracts the scroll offset before scaling. With OffsetX 100 and Ratio 0.5, an input of 300
    ''' gives (300 - 100) * 0.5 = 100.
    ''' </summary>
    Public Function m2tX(ByRef lngValue As Integer) As Integer
        m2tX = (lngValue - L_WC.OffsetX) * L_WC.Ratio
    End Function
    Public Function m2tY(ByRef lngValue As Integer) As Integer
        m2tY = (lngValue - L_WC.OffsetY) * L_WC.Ratio
    End Function
    ''' <summary>
    ''' Sizes are relative distances, so the width and height versions scale without subtracting an
    ''' offset.
    ''' </summary>
    Public Function m2tW(ByRef lngValue As Integer) As Integer
        m2tW = lngValue * L_WC.Ratio
    End Function
    Public Function m2tH(ByRef lngValue As Integer) As Integer
        m2tH = lngValue * L_WC.Ratio
    End Function
    ''' <summary>
    ''' Returns radians. An X within ±0.0001 is treated as vertical, giving ±1.570796, and Y = 0
    ''' there counts as positive. For negative X the result is π minus the angle, so the range runs
    ''' past π. For example, y = -1 and x = -1 gives 3.141592 + 0.785398 = 3.926990, not a negative
    ''' angle.
    ''' </summary>
    Public Function Atn2(ByRef dblY As Double, ByRef dblX As Double) As Double
        If (-0.0001 <= dblX) And (dblX <= 0.0001) Then
            If dblY >= 0 Then
                Atn2 = 90 / 180 * m_conPAI
            Else
                Atn2 = -90 / 180 * m_conPAI
            End If
        ElseIf dblX < 0 Then
            Atn2 = m_conPAI - Math.Atan(dblY / -dblX)
        Else
            Atn2 = Math.Atan(dblY / dblX)
        End If
    End Function
    ''' <summary>
    ''' Inverse of the display mapping: subtracts the control's DstLeft, then scales by SrcWidth /
    ''' DstWidth. With SrcWidth 2000, DstWidth 500 and DstLeft 20, an input of 120 gives 100 * 4 =
    ''' 400. A DstWidth of 0 makes the ratio non-finite, and the Integer conversion then throws
    ''' OverflowException.
    ''' </summary>
    Public Function c2bX(ByRef lngValue As Integer) As Integer
        Dim dblTmp As Double
        Dim intTmp As Short
        Dim objZenmen As AxTalsaZa.AxLEAD

        Select Case gstrLeadCary
            Case "frmMain"
                objZenmen = frmComp.LEADMain
            Case "frmMainRev"
                objZenmen = frmCompRev.LEADMain
            Case "DiaBeemRev"
                ' Each diaBeem and DiaBeemRev tab has its own control, so the active one is taken
                ' from the tab index at the time of the call.
                intTmp = DiaBeemRev.TabControl.SelectedIndex
                objZenmen = DiaBeemRev.leadMain(intTmp)
                ' EFcomp 2009/05/21 Upgrade End
            Case "frmImage2JPG"
                objZenmen = frmImage2JPG.leadMain
            Case "frmImage2Rev"
                objZenmen = frmImage2Rev.leadMain
            Case Else
                intTmp = diaBeem.TabControl.SelectedIndex
                objZenmen = diaBeem.leadMain(intTmp)
        End Select

        dblTmp = objZenmen.SrcWidth / objZenmen.DstWidth
        c2bX = (lngValue - objZenmen.DstLeft) * dblTmp
    End Function
    Public Function c2bY(ByRef lngValue As Integer) As Integer
        Dim dblTmp As Double
        Dim intTmp As Short
        Dim objZenmen As AxTalsaZa.AxLEAD

        Select Case gstrLeadCary
            Case "frmMain"
                objZenmen = frmComp.LEADMain
            Case "frmMainRev"
                objZenmen = frmCompRev.LEADMain
            Case "DiaBeemRev"
                intTmp = DiaBeemRev.TabControl.SelectedIndex
                objZenmen = DiaBeemRev.leadMain(intTmp)
            Case "frmImage2JPG"
                objZenmen = frmImage2JPG.leadMain
            Case "frmImage2Rev"
                objZenmen = frmImage2Rev.leadMain
            Case Else
                intTmp = diaBeem.TabControl.SelectedIndex
                objZenmen = diaBeem.leadMain(intTmp)
        End Select

        ' Same mapping as c2bX on the vertical axis, using DstTop and SrcHeight / DstHeight.
        dblTmp = objZenmen.SrcHeight / objZenmen.DstHeight
        c2bY = (lngValue - objZenmen.DstTop) * dblTmp
    End Function
    ''' <summary>
    ''' Converts a length rather than a position, so DstLeft is not subtracted. For example, a ratio
    ''' of 4 turns 25 screen pixels into 100.
    ''' </summary>
    Public Function c2bW(ByRef lngValue As Integer) As Integer
        Dim dblTmp As Double
        Dim intTmp As Short
        Dim objZenmen As AxTalsaZa.AxLEAD

        Select Case gstrLeadCary
            Case "frmMain"
                objZenmen = frmComp.LEADMain
            Case "frmMainRev"
                objZenmen = frmCompRev.LEADMain
            Case "DiaBeemRev"
                intTmp = DiaBeemRev.TabControl.SelectedIndex
                objZenmen = DiaBeemRev.leadMain(intTmp)
            Case Else
                intTmp = diaBeem.TabControl.SelectedIndex
                objZenmen = diaBeem.leadMain(intTmp)
        End Select

        dblTmp = objZenmen.SrcWidth / objZenmen.DstWidth
        c2bW = lngValue * dblTmp
    End Function
    Public Function c2bH(ByRef lngValue As Integer) As Integer
        Dim dblTmp As Double
        Dim intTmp As Short
        Dim objZenmen As AxTalsaZa.AxLEAD

        Select Case gstrLeadCary
            Case "frmMain"
                objZenmen = frmComp.LEADMain
            Case "frmMainRev"
                objZenmen = frmCompRev.LEADMain
            Case "DiaBeemRev"
                intTmp = DiaBeemRev.TabControl.SelectedIndex
                objZenmen = DiaBeemRev.leadMain(intTmp)
            Case Else
                intTmp = diaBeem.TabControl.SelectedIndex
                objZenmen = diaBeem.leadMain(intTmp)
        End Select

        dblTmp = objZenmen.SrcHeight / objZenmen.DstHeight
        c2bH = lngValue * dblTmp
    End Function
    Public zoomUpCnt As Short
    Public _action As Boolean
    ''' <summary>
    ''' Resolves the active control the same way as the c2b functions. It then sets rubber banding
    ''' and the pointer for the mode number, and records the mode last.
    ''' </summary>
    Public Sub ChangeMode(ByRef intMode As Short)
        Dim objZenmen As AxTalsaZa.AxLEAD
        Dim intTmp As Short

        Select Case gstrLeadCary
            Case "frmMain"
                objZenmen = frmComp.LEADMain
            Case "frmMainRev"
                objZenmen = frmCompRev.LEADMain
            Case "DiaBeemRev"
                intTmp = DiaBeemRev.TabControl.SelectedIndex
                objZenmen = DiaBeemRev.leadMain(intTmp)
                ' EFcomp 2009/05/21 Upgrade End
            Case "frmImage2JPG"
                objZenmen = frmImage2JPG.leadMain
            Case "frmImage2Rev"
                objZenmen = frmImage2Rev.leadMain
            Case Else
                intTmp = diaBeem.TabControl.SelectedIndex
                objZenmen = diaBeem.leadMain(intTmp)
        End Select

        ' Under ModeCode's numbering these are ScaleBox, RoomArea, ExceptionArea and RangeBox, the
        ' modes that select a rectangle with the control's built-in rubber band.
        If intMode = 3 Or intMode = 4 Or intMode = 5 Or intMode = 56 Then
            objZenmen.AutoRubberBand = True
        Else
            objZenmen.AutoRubberBand = False
        End If

        ' Modes 3 to 23 are the create and drag tools. The move modes (24, 33, 34, 40, 43, 48) get
        ' 15. Mode 2 (Select), 52 to 55 and 59 fall to Case Else and get 0.
        Select Case intMode
            Case 3 To 23, 56, 57, 58
                ' In the VB6 pointer numbering, 2 is the crosshair and 15 is the size-all arrow.
                objZenmen.MousePointer = 2
            Case 24, 33, 34, 40, 43, 48
                objZenmen.MousePointer = 15
                ' EFW-1027 15/04/02 背景画像の拡大縮小・移動処理追加に伴うDLLの更新
            Case 25 To 32, 35 To 39, 41, 42, 44 To 47, 49 To 51, 60, 61

            Case 1
                ' 99 is VB6's custom-pointer value, so what appears depends on the control's own
                ' custom icon.
                objZenmen.MousePointer = 99
            Case Else
                objZenmen.MousePointer = 0
        End Select

        mintCurrentMode = intMode
    End Sub
    ''' <summary>
    ''' An unrecognised strMode does nothing. With no image loaded (Bitmap = 0), only PaintSizeMode
    ''' changes.
    ''' </summary>
    Public Sub ZoomAlign(ByVal strMode As String)

        Dim objZenmen As AxTalsaZa.AxLEAD
        Dim intTmp As Short
        Select Case gstrLeadCary
            Case "frmMain"
                objZenmen = frmComp.LEADMain
            Case "frmMainRev"
                objZenmen = frmCompRev.LEADMain
            Case "DiaBeemRev"
                intTmp = DiaBeemRev.TabControl.SelectedIndex
                objZenmen = DiaBeemRev.leadMain(intTmp)
            Case Else
                intTmp = diaBeem.TabControl.SelectedIndex
                objZenmen = diaBeem.leadMain(intTmp)
        End Select

        Select Case strMode
            Case "AlignSource"
                If objZenmen.Bitmap <> 0 Then
                    ' Shows the image at 1:1, and the clip rectangle is copied from the new
                    ' destination so nothing outside it is painted.
                    objZenmen.SetDstRect(0, 0, objZenmen.BitmapWidth, objZenmen.BitmapHeight)
                    objZenmen.SetDstClipRect(objZenmen.DstLeft, objZenmen.DstTop, objZenmen.DstWidth, objZenmen.DstHeight)
                End If
                objZenmen.PaintSizeMode = 0
            Case "AlignAll"
                If objZenmen.Bitmap <> 0 Then
                    ' The axis with the larger image-to-control ratio limits the fit. A 2000x1000
                    ' image in a 500x500 control gives ratios 4 and 2, so the else branch makes it
                    ' 500 wide by 250 high.
                    If objZenmen.BitmapWidth / objZenmen.Width < objZenmen.BitmapHeight / objZenmen.Height Then
                        objZenmen.SetDstRect(0, 0, objZenmen.Height * objZenmen.BitmapWidth / objZenmen.BitmapHeight, objZenmen.Height)
                    Else
                        objZenmen.SetDstRect(0, 0, objZenmen.Width, objZenmen.Width * objZenmen.BitmapHeight / objZenmen.BitmapWidth)
                    End If
                    objZenmen.SetDstClipRect(objZenmen.DstLeft, objZenmen.DstTop, objZenmen.DstWidth, objZenmen.DstHeight)
                End If
                objZenmen.PaintSizeMode = 3
            Case "AlignWidth"
                If objZenmen.Bitmap <> 0 Then
                    If objZenmen.BitmapWidth / objZenmen.Width < objZenmen.BitmapHeight / objZenmen.Height Then
                        ' Fits the width and keeps the aspect ratio: a 2000x1000 image in a
                        ' 500-wide control becomes 500x250, whatever the control's height.
                        objZenmen.SetDstRect(0, 0, objZenmen.Width, objZenmen.Width * objZenmen.BitmapHeight / objZenmen.BitmapWidth)
                    Else
                        objZenmen.SetDstRect(0, 0, objZenmen.Width, objZenmen.Width * objZenmen.BitmapHeight / objZenmen.BitmapWidth)
                    End If
                End If
                objZenmen.PaintSizeMode = 2
        End Select
    End Sub
    ' Version 3.1接続対象追加 11/02/01
    Class LinkComp
        ''' <summary>
        ''' Ratio, OffsetX and OffsetY are the values m2tX, m2tY, m2tW and m2tH read through L_WC.
        ''' </summary>
        Public Ratio As Double
        Public OffsetX As Double
        Public OffsetY As Double
        Public ZumenCnt As Short
        Public ZumenID As Short
    End Class
End Module
