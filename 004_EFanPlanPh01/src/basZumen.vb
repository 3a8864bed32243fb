' Shared drawing support for the plan editor. It declares thin wrappers that forward unchanged to
' WinApi.Gdi32, along with direct gdi32/user32 Declares and the GDI constants they take. It also
' holds the public globals for modes, paste position, legend and symbol settings, plus the
' Collections that hold Zukei figures and size handles. The m2t* functions map model values to
' drawing units through L_W's offset and ratio, so L_W must be set before they are called. The
' c2b* functions map control coordinates back to source-image coordinates through the leadMain
' control of the tab selected in frmMain.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module basZumen
	'！！！！！！！！！描画後ファイルに書き込むモジュール共通定数！！！！！！！！！！！
	'L_W(Structure枠)はｼｽﾃﾑ初期化の時に設定します。

	Public PreBackGroundValue1 As Double
	Public PreBackGroundValue2 As Double
	Public PreBackGroundValue5 As Double
	Public PreBackGroundValue6 As Double
	Public gdblRatioMove As Double

	''' <summary>
	''' GetROP2 reads a DC's current mix mode. Under R2_XORPEN (7), drawing the same shape twice
	''' restores the original pixels, while R2_COPYPEN (13) simply overwrites them.
	''' </summary>
	Declare Function GetROP2 Lib "gdi32" (ByVal hdc As Integer) As Integer
	Public Const R2_XORPEN As Short = 7
	Public Const R2_COPYPEN As Short = 13
	Public gblnLineSw As Boolean 'ﾗｲﾝ選択ON/OFF
	Public gintStartSw As Short
	Public gblnLotateSw As Boolean

	Public Const LeadMouse_Left As Short = 1
	Public Const LeadMouse_Right As Short = 2

	Public gintCommentCopySw As Short = 0 'ｺﾒﾝﾄｺﾋﾟｰ用ｽｲｯﾁ

	Public gintZumenType As Short = 0
	Public gintKigouMode As Short = 0
	Public gintKigouX As Short = 0
	Public gintKigouY As Short = 0


	''' <summary>
	''' Pens, brushes and fonts created through these wrappers are GDI handles. Each must be
	''' selected out of its DC before DeleteObject is called, or the delete fails and the handle
	''' stays allocated.
	''' </summary>
	Public Function CreatePen(ByVal nPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As Integer
		Return WinApi.Gdi32.CreatePen(nPenStyle, nWidth, crColor)
	End Function
	Public Function CreateSolidBrush(ByVal crColor As Integer) As Integer
		Return WinApi.Gdi32.CreateSolidBrush(crColor)
	End Function
	Public Function SelectObject(ByVal hdc As Integer, ByVal hObject As Integer) As Integer
		Return WinApi.Gdi32.SelectObject(hdc, hObject)
	End Function
	Public Function DeleteObject(ByVal hObject As Integer) As Integer
		Return WinApi.Gdi32.DeleteObject(hObject)
	End Function
	''' <summary>
	''' LoadImage is bound to the ANSI entry point. With IMAGE_BITMAP and LR_LOADFROMFILE it treats
	''' lpsz as a file path. The bitmap can then be selected into a CreateCompatibleDC memory DC and
	''' copied scaled by StretchBlt with SRCCOPY, and DeleteDC frees that memory DC afterwards.
	''' </summary>
	Declare Function LoadImage Lib "user32" Alias "LoadImageA" (ByVal hInst As Integer, ByVal lpsz As String, ByVal un1 As Integer, ByVal n1 As Integer, ByVal n2 As Integer, ByVal un2 As Integer) As Integer
	Declare Function CreateCompatibleDC Lib "gdi32" (ByVal hdc As Integer) As Integer
	Declare Function DeleteDC Lib "gdi32" (ByVal hdc As Integer) As Integer
	Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer
	''' <summary>
	''' nIndex takes device-cap indices such as BITSPIXEL (12) for colour depth or LOGPIXELSX (88)
	''' for horizontal dots per inch.
	''' </summary>
	Public Function GetDeviceCaps(ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
		Return WinApi.Gdi32.GetDeviceCaps(hdc, nIndex)
	End Function
	''' <summary>
	''' nBkMode takes TRANSPARENT (1), which leaves the background behind text and dashed pens
	''' untouched, or OPAQUE (2), which fills it with the SetBkColor colour.
	''' </summary>
	Public Function SetBkMode(ByVal hdc As Integer, ByVal nBkMode As Integer) As Integer
		Return WinApi.Gdi32.SetBkMode(hdc, nBkMode)
	End Function
	Public Function SetBkColor(ByVal hdc As Integer, ByVal crColor As Integer) As Integer
		Return WinApi.Gdi32.SetBkColor(hdc, crColor)
	End Function

	''' <summary>
	''' lpPoint is ByRef because GDI writes the previous current position into it. The next LineTo
	''' draws from X,Y.
	''' </summary>
	Public Function MoveToEx(ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByRef lpPoint As POINTAPI) As Integer

		Return WinApi.Gdi32.MoveToEx(hdc, X, Y, lpPoint)

	End Function
	Public Function LineTo(ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer) As Integer
		Return WinApi.Gdi32.LineTo(hdc, X, Y)
	End Function
	Declare Function Arc Lib "gdi32" (ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer, ByVal X4 As Integer, ByVal Y4 As Integer) As Integer
	Public Function Ellipse(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
		Return WinApi.Gdi32.Ellipse(hdc, X1, Y1, X2, Y2)
	End Function
	Public Function Polygon(ByVal hdc As Integer, ByRef lpPoint As POINTAPI, ByVal nCount As Integer) As Integer
		Return WinApi.Gdi32.Polygon(hdc, lpPoint, nCount)
	End Function
	Public Function FillRect(ByVal hdc As Integer, ByRef lpRect As RECT, ByVal hBrush As Integer) As Integer
		Return WinApi.Gdi32.FillRect(hdc, lpRect, hBrush)
	End Function
	Public Function Pie(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer, ByVal X4 As Integer, ByVal Y4 As Integer) As Integer
		Return WinApi.Gdi32.Pie(hdc, X1, Y1, X2, Y2, X3, Y3, X4, Y4)
	End Function
	Public Function PolyBezier(ByVal hdc As Integer, ByRef lppt As POINTAPI, ByVal cPoints As Integer) As Integer
		Return WinApi.Gdi32.PolyBezier(hdc, lppt, cPoints)
	End Function
	''' <summary>
	''' Types holds one PT_* flag byte per point, read from the same position as lppt, and cPoints
	''' gives how many pairs are read.
	''' </summary>
	Public Function PolyDraw(ByVal hDC As Integer, ByRef lppt As POINTAPI, ByRef Types As Byte, ByVal cPoints As Integer) As Long
		Return WinApi.Gdi32.PolyDraw(hDC, lppt, Types, cPoints)
	End Function

	''' <summary>
	''' Draws a string with the Unicode TextOutW, passing the string itself. The cbString argument
	''' is ignored, and the return value is never set, so callers always get 0.
	''' </summary>
	Public Function TextOut(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal s As String, ByVal cbString As Long) As Long
		Dim length As Integer
		' Trailing spaces are trimmed before measuring, so padded strings draw no trailing blanks.
		' Len counts UTF-16 characters, which is the count TextOutW expects.
		s = RTrim(s)
		length = Len(s)

		Call TextOutW(hdc, x, y, s, length)

	End Function

	''' <summary>
	''' The arguments follow GDI's CreateFont order: height, width, escapement, orientation, weight
	''' (p4, e.g. FW_BOLD), italic, underline, strike-out, charset, the three precision/quality
	''' values, pitch and family, and face name F.
	''' </summary>
	Public Function CreateFont(ByVal H As Integer, ByVal W As Integer, ByVal E As Integer, ByVal O As Integer, ByVal p4 As Integer, ByVal i As Integer, ByVal u As Integer, ByVal S As Integer, ByVal c As Integer, ByVal OP As Integer, ByVal CP As Integer, ByVal Q As Integer, ByVal PAF As Integer, ByVal F As String) As Integer
		Return WinApi.Gdi32.CreateFont(H, W, E, O, p4, i, u, S, c, OP, CP, Q, PAF, F)
	End Function
    Private Declare Function RoundRect Lib "gdi32" (ByVal hDC As Integer, ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Width As Integer, ByVal Height As Integer) As Integer

	Public Const PS_SOLID As Short = 0
	Public PS_DASH As Short = 1
	Public PS_DOT As Short = 2
	Public Const HS_CROSS As Short = 4
	Public Const IMAGE_BITMAP As Short = 0
	Public Const LR_LOADFROMFILE As Integer = 16
	Public Const SRCCOPY As Integer = &HCC0020


    Private Declare Function GetStockObject Lib "gdi32" (ByVal nIndex As Integer) As Integer

    Public Const BITSPIXEL As Short = 12
	Public Const LOGPIXELSX As Short = 88
	Public Const TRANSPARENT As Short = 1
	Public Const OPAQUE As Short = 2

	''' <summary>
	''' PT_CLOSEFIGURE can be ORed onto PT_LINETO or PT_BEZIERTO. For example, 2 Or 1 = 3 draws the
	''' line and then closes the figure. PT_BEZIERTO points must come in groups of three.
	''' </summary>
	Public Const PT_MOVETO As Long = 6
	Public Const PT_LINETO As Long = 2
	Public Const PT_BEZIERTO As Long = 4
	Public Const PT_CLOSEFIGURE As Long = 1

	Public Const DEFAULT_CHARSET As Short = 1
	Public Const OUT_DEFAULT_PRECIS As Short = 0
	Public Const CLIP_DEFAULT_PRECIS As Short = 0
	Public Const DEFAULT_QUALITY As Short = 0
	Public Const DEFAULT_PITCH As Short = 0
	Public Const FW_BOLD As Short = 700
	Public Const FW_REGULAR As Short = 400

	Public mcintRangeMode As Short
	Public mcintRangeSW As Short
	Public mintCurrentMode As Short
	Public mlngStartX As Integer
	Public mlngStartY As Integer
	Public mlngBeforeX As Integer
	Public mlngBeforeY As Integer
	Public mlngBezierSeqNumber As Integer
	Public mintLabelTextIndex As Short
	Public mzukeiClipboard As Zukei
	Public mlngGroopNo As Integer

	Public mlngBezierSeqNumber3 As Integer
	Public mlngGroopNo3 As Integer

	Public mlngAreaBoxSeqNumber As Integer
	Public mlngAreaGroopNo As Integer

	Public gcintPrnSw As Short
	Public gstrFileName As String
	Public MintUndoCnt As Short


    ''' <summary>
    ''' These are Microsoft.VisualBasic.Collection objects, so items are indexed from 1 and may also
    ''' be looked up by a string key.
    ''' </summary>
    Public mcolZukeis As New Microsoft.VisualBasic.Collection
    Public mcolZukeisDuctPlan As New Microsoft.VisualBasic.Collection   'エリア作成モード
    Public mcolZukeisEdit2Area As New Microsoft.VisualBasic.Collection

    Public mcolSizeHandles As New Microsoft.VisualBasic.Collection   'オートフィッタ用に型を素のまま利用する。

	Public gintRoomAreaDisp As Short = 0
    Public mcolZukeisRoomArea As New Microsoft.VisualBasic.Collection   'エリア作成モード

    Public mcolKigouZukeis As New Microsoft.VisualBasic.Collection
    Public mcolSizeHandlesKigou As New Microsoft.VisualBasic.Collection   'オートフィッタ用に型を素のまま利用する。

	Dim span As Integer = 10

    Public gobjTarget As System.Drawing.Printing.PrintPageEventArgs

	Public BaseLine As BaseLINE_DATA
	'********************************************************
	Public PAC_Kousei As PAC_Set_DATA
	'********************************************************
	Public zoomUpCnt As Short	'WB(エリア内記号選択)
	Public _action As Boolean

	Public MintKikiSymbol As Short
	Public MintDsize As Short
	Public MintKikiType As Short
	Public MstrKigou As String
	Public MstrHinban As String
	Public MintRoomID As Short
	Public MintRoomIDSub As Short
	Public MintKikiSymbolCnt As Short
	Public MintKikiSymbolHonCnt As Short
	Public MintKikiTypeHon As Short
	Public MintKikiSymbolHonMax As Short
	Public MintLabelON As Short
	Public MintPasteMode As Short
	Public MintDaisuMultiCnt As Short
	Public MsngDuctFloorLen As Single
	Public MstrColorName_B As String
	Public MstrColorName_C As String
	'2014/09/25 後でエラーとなるため追加 ===================
	Public MstrColorName_P As String
	Public MstrColorName_PAC As String
	'=================================================================
	Public gintLineDraw_Mouse As Short

	Public gintDuctPenSize100 As Integer
	Public gsngZumenZoom As Single
	Public gsngZumenRatio As Single

	Public gsngRatioBak As Single

	Public gintCopyBuzaiID As Integer
	Public gintPaste_X As Integer
	Public gintPaste_Y As Integer
	Public gintPaste_Top As Integer
	Public gintPaste_Left As Integer
	Public gintPaste_Width As Integer
	Public gintPaste_Height As Integer

	Public gintPointDrawSw As Integer
	Public DuctLINE_Reset As Short
	Public gintPlanTitle As Short
	Public gsngKigouRatio As Single = 1
	Public gsngMojiSize As Single

	Public gintSymbolVentSizeCode As Short
	Public gintSymbolVentSizePer As Short
	Public gintDuctColorMode As Short
	Public gsngDuctRatio As Single
	Public gsngDuctRatioNew As Single

	Public gintKitchenImageSw As Short
	Public mstrGFHinban As String = ""
	Public mstrGFKigou As String = ""

	Public mintGFKikiType As Short


	''' <summary>
	''' VB array bounds are upper indices, so gintScale_S has five elements (0 to 4) and
	''' gintPAC_Aite below has four (0 to 3).
	''' </summary>
	Public gintScale_S(4) As Single

	Public gintPAC_ImageSW As Short


	Public gintPAC_Aite(3) As Short

	Public gintLegend_Notch_M As Short '2005.09.06 追加
	Public gintLegend_Notch_D As Short '2005.09.06 追加
	Public MintSelectNotch_Plan As Short '2005.09.06 追加
	Public MstrNotchType_Plan As String = "" '2005.09.06 追加
	Public MstrHoodCLR_Plan As String = "" '2005.10.11 追加
	Public gintLegend_HoodCLR_M As Short '2005.10.11 追加
	Public gintLegend_HoodCLR_D As Short '2005.10.11 追加
	Public gintLegend_fan As Short '2005.09.06 追加
	'2010/08/31 最下段枠の大型化対応 追加
    Public gintLegend_filterunit As Short
    Public gintLegend_grille As Short
    Public gintLegend_hood As Short
    Public gintLegend_branch As Short
    Public gintLegend_duct As Short
    Public gintLegend_switch As Short
    Public gintLegend_Reset_Hood As Short '2005.09.06 追加

    ''' <summary>
    ''' m2b scales by 3.9375, and the Double result is converted to Integer with round-half-to-even.
    ''' For example, 100 gives 393.75, which becomes 394. The ByRef argument is not modified.
    ''' </summary>
    Function m2b(ByRef lngValue As Integer) As Integer
        m2b = lngValue * 3.9375
    End Function

    ''' <summary>
    ''' m2tX subtracts L_W.OffsetX before scaling, so the offset point maps to 0. For example, with
    ''' OffsetX 50 and Ratio 0.5, the value 250 gives (250 − 50) × 0.5 = 100. A result outside
    ''' Integer range throws OverflowException.
    ''' </summary>
    Function m2tX(ByRef lngValue As Integer) As Integer
        m2tX = (lngValue - L_W.OffsetX) * L_W.Ratio
    End Function

    Function m2tY(ByRef lngValue As Integer) As Integer
        m2tY = (lngValue - L_W.OffsetY) * L_W.Ratio
    End Function

    ''' <summary>
    ''' Widths and heights are scaled only. An extent does not depend on where the origin lies, so
    ''' subtracting the offset here would shrink every size.
    ''' </summary>
    Function m2tW(ByRef lngValue As Integer) As Integer
        m2tW = lngValue * L_W.Ratio
    End Function

    Function m2tH(ByRef lngValue As Integer) As Integer
        m2tH = lngValue * L_W.Ratio
    End Function

	''' <summary>
	''' X values within ±0.0001 are treated as vertical, and Y = 0 there counts as upward
	''' (+1.570796). For negative X the angle is π − atan(Y/−X), so results run roughly from −π/2 to
	''' 3π/2 instead of Math.Atan2's (−π, π]. For example, Y = −1 and X = −1 gives 3.141592 +
	''' 0.785398 ≈ 3.927, where Math.Atan2 gives −2.356.
	''' </summary>
	Function Atn2(ByRef dblY As Double, ByRef dblX As Double) As Double
		If (-0.0001 <= dblX And dblX <= 0.0001) Then
			If dblY >= 0 Then
				Atn2 = 1.570796
			Else
				Atn2 = -1.570796
			End If
		Else
			If dblX < 0 Then
				Atn2 = 3.141592 - Math.Atan(dblY / (-dblX))
			Else
				Atn2 = Math.Atan(dblY / dblX)
			End If
		End If
	End Function

	''' <summary>
	''' The ratio SrcWidth/DstWidth turns displayed pixels back into source pixels after DstLeft is
	''' removed. For example, with SrcWidth 2000, DstWidth 1000 and DstLeft 20, the value 120 gives
	''' (120 − 20) × 2 = 200. If DstWidth is 0, the ratio becomes infinite and the Integer
	''' conversion throws.
	''' </summary>
	Function c2bX(ByRef lngValue As Integer) As Integer
		Dim dblRatio As Double
		Dim intAreaIndex As Short

        ' The control consulted is chosen by the selected tab index, so the same coordinate
        ' converts differently depending on which tab is active.
        intAreaIndex = frmMain.TabControl.SelectedIndex

        With frmMain.leadMain(intAreaIndex)
            dblRatio = .SrcWidth / .DstWidth
            c2bX = (lngValue - .DstLeft) * dblRatio
        End With

    End Function

    ''' <summary>
    ''' c2bY is the vertical counterpart of c2bX. It subtracts DstTop and scales by
    ''' SrcHeight/DstHeight.
    ''' </summary>
    Function c2bY(ByRef lngValue As Integer) As Integer
        Dim dblRatio As Double
        Dim intAreaIndex As Short

        intAreaIndex = frmMain.TabControl.SelectedIndex

        With frmMain.leadMain(intAreaIndex)
            dblRatio = .SrcHeight / .DstHeight
            c2bY = (lngValue - .DstTop) * dblRatio
        End With

    End Function
    ''' <summary>
    ''' Like m2tW, c2bW and c2bH scale an extent without subtracting the destination origin. For
    ''' example, a width of 50 with SrcWidth 2000 and DstWidth 1000 becomes 100.
    ''' </summary>
    Function c2bW(ByRef lngValue As Integer) As Integer
        Dim dblRatio As Double
        Dim intAreaIndex As Short

        intAreaIndex = frmMain.TabControl.SelectedIndex

        With frmMain.leadMain(intAreaIndex)
            dblRatio = .SrcWidth / .DstWidth
            c2bW = lngValue * dblRatio
        End With
    End Function

	Function c2bH(ByRef lngValue As Integer) As Integer
		Dim dblRatio As Double
		Dim intAreaIndex As Short

        intAreaIndex = frmMain.TabControl.SelectedIndex

        ' The ratio is taken per call from the selected tab's control, so a conversion uses the
        ' zoom in effect at that moment.
        With frmMain.leadMain(intAreaIndex)
            dblRatio = .SrcHeight / .DstHeight
            c2bH = lngValue * dblRatio
        End With

    End Function

End Module
