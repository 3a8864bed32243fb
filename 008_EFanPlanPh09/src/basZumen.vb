' Holds the shared drawing state of the plan editor and a set of GDI helpers that other modules
' call by their Win32 names with Integer handles. The state includes scale ratios, paste and copy
' positions, legend switches and the collections of figures and size handles. Most helpers forward
' to WinApi.Gdi32, and a few are direct Declare statements. The coordinate helpers convert values
' in two ways: the m2t functions shift and scale by L_W, and the c2b functions map points on the
' image control of the currently selected tab back to that control's source image. The c2b
' functions read frmMain on every call, so frmMain and a leadMain entry for the selected tab index
' must both exist.
Imports System.Runtime.InteropServices

Imports EFanPlanPh09.basFanPlanning
Imports EFanPlanPh09.basOemInfo
Imports EFanPlanPh09.modFanPlanning

Partial Module basZumen

    Public PreBackGroundValue1 As Double
    Public PreBackGroundValue2 As Double
    Public PreBackGroundValue5 As Double
    Public PreBackGroundValue6 As Double
    Public gdblRatioMove As Double
    Public gblnLineSw As Boolean
    Public gintStartSw As Short
    Public gblnLotateSw As Boolean

    Public Const LeadMouse_Left As Short = 1
    Public Const LeadMouse_Right As Short = 2

    Public BaseLine As BaseLINE_DATA
    Public PAC_Kousei As PAC_Set_DATA
    Public DuctLINE_SW As Short
    Public zoomUpCnt As Short
    Public _action As Boolean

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
    Public gobjTarget As System.Drawing.Printing.PrintPageEventArgs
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
    Public MstrColorName_P As String
    Public MstrColorName_PAC As String
    Public gintLineDraw_Mouse As Short

    Public gintCommentCopySw As Short = 0

    Public gintZumenType As Short = 0 '//図面の縮尺タイプ
    Public gintKigouMode As Short = 0 '//記号に更新する時のモード
    Public gintKigouX As Short = 0
    Public gintKigouY As Short = 0

    Public gsngRatioBak As Single = 0 '//原寸比のバックアップ
    Public gintCopyBuzaiID As Integer = 0 'コピーする時に保存
    Public gintPaste_X As Integer = 0
    Public gintPaste_Y As Integer = 0
    Public gintPaste_Top As Integer = 0
    Public gintPaste_Left As Integer = 0
    Public gintPaste_Width As Integer = 0
    Public gintPaste_Height As Integer = 0
    Public gintPointDrawSw As Integer = 0 '//レーダーチャートマーク表示スイッチ '//2015/08/21


    '//2013/03/06 INSERT START -------------------------------------------------------------------
    Public DuctLINE_Weight(10) As Integer
    Public DuctLINE_Reset As Short = 0

    Public gintPlanTitle As Short = 0 '//予定図面種別
    '//2013/03/06 INSERT END ---------------------------------------------------------------------

    Public PS_DASH As Short = 1
    Public PS_DOT As Short = 2

    Public Declare Function GetROP2 Lib "gdi32" (ByVal hdc As Integer) As Integer
    ''' <summary>
    ''' Returns a GDI pen handle as an Integer. Under the usual GDI rule, the pen must be selected
    ''' out of the DC before DeleteObject releases it.
    ''' </summary>
    Public Function CreatePen(ByVal nPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As Integer
        Return WinApi.Gdi32.CreatePen(nPenStyle, nWidth, crColor)
    End Function
    Public Function CreateSolidBrush(ByVal crColor As Integer) As Integer
        Return WinApi.Gdi32.CreateSolidBrush(crColor)
    End Function
    Public Function CreateHatchBrush(ByVal nIndex As Integer, ByVal crColor As Integer) As Integer
        Return WinApi.Gdi32.CreateHatchBrush(nIndex, crColor)
    End Function

    ''' <summary>
    ''' GDI returns the object that was previously selected into the DC. Keeping that value lets the
    ''' caller restore it before deleting the new object.
    ''' </summary>
    Public Function SelectObject(ByVal hdc As Integer, ByVal hObject As Integer) As Integer
        Return WinApi.Gdi32.SelectObject(hdc, hObject)
    End Function
    Public Function DeleteObject(ByVal hObject As Integer) As Integer
        Return WinApi.Gdi32.DeleteObject(hObject)
    End Function
    ''' <summary>
    ''' The ANSI entry point is bound, so lpsz is marshaled as an ANSI string. With IMAGE_BITMAP and
    ''' LR_LOADFROMFILE (defined below), lpsz is read as a file path.
    ''' </summary>
    Public Declare Function LoadImage Lib "user32" Alias "LoadImageA" (ByVal hInst As Integer, ByVal lpsz As String, ByVal un1 As Integer, ByVal n1 As Integer, ByVal n2 As Integer, ByVal un2 As Integer) As Integer
    ''' <summary>
    ''' A memory DC made here must be released with DeleteDC, not DeleteObject.
    ''' </summary>
    Public Declare Function CreateCompatibleDC Lib "gdi32" (ByVal hdc As Integer) As Integer
    Public Declare Function DeleteDC Lib "gdi32" (ByVal hdc As Integer) As Integer

    ''' <summary>
    ''' Copies a source rectangle into a destination rectangle and scales it when the sizes differ.
    ''' With SRCCOPY the source pixels overwrite the destination.
    ''' </summary>
    Public Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer

    ''' <summary>
    ''' Use with the BITSPIXEL and LOGPIXELSX indexes defined below to read the colour depth and the
    ''' horizontal DPI of the device.
    ''' </summary>
    Public Function GetDeviceCaps(ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
        Return WinApi.Gdi32.GetDeviceCaps(hdc, nIndex)
    End Function

    ''' <summary>
    ''' TRANSPARENT leaves the background untouched behind text and hatches. OPAQUE fills it with
    ''' the colour set by SetBkColor.
    ''' </summary>
    Public Function SetBkMode(ByVal hdc As Integer, ByVal nBkMode As Integer) As Integer
        Return WinApi.Gdi32.SetBkMode(hdc, nBkMode)
    End Function

    Public Function SetBkColor(ByVal hdc As Integer, ByVal crColor As Integer) As Integer
        Return WinApi.Gdi32.SetBkColor(hdc, crColor)
    End Function
    ''' <summary>
    ''' lpPoint is ByRef because GDI writes the previous current position into it.
    ''' </summary>
    Public Function MoveToEx(ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByRef lpPoint As POINTAPI) As Integer
        Return WinApi.Gdi32.MoveToEx(hdc, X, Y, lpPoint)
    End Function
    Public Function LineTo(ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer) As Integer
        Return WinApi.Gdi32.LineTo(hdc, X, Y)
    End Function

    Public Declare Function Arc Lib "gdi32" (ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer, ByVal X4 As Integer, ByVal Y4 As Integer) As Integer
    Public Function Ellipse(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
        Return WinApi.Gdi32.Ellipse(hdc, X1, Y1, X2, Y2)
    End Function
    ''' <summary>
    ''' GDI reads nCount consecutive points starting at lpPoint and closes the polygon
    ''' automatically.
    ''' </summary>
    Public Function Polygon(ByVal hdc As Integer, ByRef lpPoint As POINTAPI, ByVal nCount As Integer) As Integer
        Return WinApi.Gdi32.Polygon(hdc, lpPoint, nCount)
    End Function
    ' 010 の basZumen.DrawZumenBackground2（009 が取り込む）が Rectangle(hdc, ...) と呼ぶ
    Public Function Rectangle(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
        Return WinApi.Gdi32.Rectangle(hdc, X1, Y1, X2, Y2)
    End Function
    ''' <summary>
    ''' Under GDI rules the right and bottom edges of lpRect are not filled.
    ''' </summary>
    Public Function FillRect(ByVal hdc As Integer, ByRef lpRect As RECT, ByVal hBrush As Integer) As Integer
        Return WinApi.Gdi32.FillRect(hdc, lpRect, hBrush)
    End Function

    '//2013/06/28 INSERT START -----------------------
    Public Function Pie(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer, ByVal X4 As Integer, ByVal Y4 As Integer) As Integer
        Return WinApi.Gdi32.Pie(hdc, X1, Y1, X2, Y2, X3, Y3, X4, Y4)
    End Function


    '//2013/06/28 INSERT END -------------------------
    Public Function PolyBezier(ByVal hdc As Integer, ByRef lppt As POINTAPI, ByVal cPoints As Integer) As Integer
        Return WinApi.Gdi32.PolyBezier(hdc, lppt, cPoints)
    End Function
    ''' <summary>
    ''' Types holds one PT_ code per point, parallel to lppt. PT_CLOSEFIGURE is combined with
    ''' PT_LINETO or PT_BEZIERTO using Or.
    ''' </summary>
    Public Function PolyDraw(ByVal hDC As Integer, ByRef lppt As POINTAPI, ByRef Types As Byte, ByVal cPoints As Integer) As Long
        Return WinApi.Gdi32.PolyDraw(hDC, lppt, Types, cPoints)
    End Function

    ''' <summary>
    ''' The cbString argument is ignored. The length is recomputed in characters after trailing
    ''' spaces are trimmed, and the text goes to the wide-character TextOutW. For example, "AB  " is
    ''' drawn as "AB" with length 2, while leading spaces are kept. Nothing is assigned to the
    ''' result, so it is always 0.
    ''' </summary>
    Public Function TextOut(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal s As String, ByVal cbString As Long) As Long 'Unicode 対応

        Dim l As Integer

        s = RTrim(s)
        l = Len(s)
        Call TextOutW(hdc, x, y, s, l)
    End Function

    ''' <summary>
    ''' The arguments follow the LOGFONT order: height, width, escapement, orientation, weight (FW_
    ''' constants), italic, underline, strikeout, charset, output precision, clip precision,
    ''' quality, pitch and family, and face name.
    ''' </summary>
    Public Function CreateFont(ByVal H As Integer, ByVal W As Integer, ByVal E As Integer, ByVal O As Integer, ByVal p4 As Integer, ByVal i As Integer, ByVal u As Integer, ByVal S As Integer, ByVal c As Integer, ByVal OP As Integer, ByVal CP As Integer, ByVal Q As Integer, ByVal PAF As Integer, ByVal F As String) As Integer
        Return WinApi.Gdi32.CreateFont(H, W, E, O, p4, i, u, S, c, OP, CP, Q, PAF, F)
    End Function


    ''' <summary>
    ''' Being Private, RoundRect and GetStockObject are reachable only from the parts of this
    ''' partial module.
    ''' </summary>
    Private Declare Function RoundRect Lib "gdi32" (ByVal hDC As Integer, ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Width As Integer, ByVal Height As Integer) As Integer
    Private Declare Function GetStockObject Lib "gdi32" (ByVal nIndex As Integer) As Integer

    ''' <summary>
    ''' These are VB Collection objects, so their item indexes start at 1.
    ''' </summary>
    Public mcolZukeis As New Collection
    Public mcolZukeisDuctPlan As New Collection
    Public mcolZukeisEdit2Area As New Collection

    Public mcolSizeHandles As New Collection

    Public mcolZukeisRoomArea As New Collection 'セレクト用
    Public gintRoomAreaDisp As Short = 0

    Public mcolKigouZukeis As New Collection 'Buzani記号情報用
    Public mcolSizeHandlesKigou As New Collection

    '//定数
    Public Const R2_XORPEN As Short = 7
    Public Const R2_COPYPEN As Short = 13
    Public Const PS_SOLID As Short = 0
    Public Const HS_CROSS As Short = 4
    Public Const IMAGE_BITMAP As Short = 0
    Public Const LR_LOADFROMFILE As Integer = 16
    Public Const SRCCOPY As Integer = &HCC0020
    Public Const BITSPIXEL As Short = 12
    Public Const LOGPIXELSX As Short = 88
    Public Const TRANSPARENT As Short = 1
    Public Const OPAQUE As Short = 2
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

    Private span As Integer = 10

    Public gsngKigouRatio As Single = 1

    Public gsngMojiSize As Single = 0
    Public gintSymbolVentSizeCode As Short = 0 '//換気機器記号の寸法コード
    Public gintSymbolVentSizePer As Short = 0 '//換気機器記号の寸法コードの変更 '//2015/05/25 INSERT START '//North America
    '//2013/04/22 INSERT START -------------------------------------------------------------------------
    Public gintDuctColorMode As Short = 0 'works Color 本線　黒　０　　　赤　１　　青　２
    ''' <summary>
    ''' Starts at 0, so anything scaled by it is 0 until it is assigned.
    ''' </summary>
    Public gsngDuctRatio As Single = 0 '//Ductの縮尺
    Public gsngDuctRatioNew As Single = 0

    Public gintKitchenImageSw As Short = 0 '//キッチンスペース用イメージON/OFFスイッチ
    '// PAC再描画用 --------------------------------------------------------------------
    Public mstrGFHinban As String = ""          '品番
    Public mstrGFKigou As String = ""           '機器種別
    Public mintGFKikiType As Short = 0          '機器記号
    '//---------------------------------------------------------------------------------

    '//2014/04/21 INSERT START -------------------------------------------------------
    Public gintScale_S(4) As Single '//①外枠サイズ	②属性サイズ  ③寸法線サイズ    ④矢印サイズ
    Public gintPAC_ImageSW As Short = 0         '//PACイメージON/OFFスイッチ
    ''' <summary>
    ''' Declared with upper bound 3, giving indices 0 through 3.
    ''' </summary>
    Public gintPAC_Aite(3) As Short '値覚装置_相手先設定変更時の更新対象組
    '//2014/04/21 INSERT END ---------------------------------------------------------

    Public gintHanreiBunri As Short = 0 '//凡例分離表示スイッチ   '//2015/01/07 INSERT START
    Public gintHanreiDisp As Short = 0 '//凡例表示スイッチ

    '   'ヘルプ(凡例)用
    Public gintLegend_Notch_M As Short = 0 '              //ノッチ凡例
    Public gintLegend_Notch_D As Short = 0 '              //ノッチ凡例
    Public MintSelectNotch_Plan As Short = 0 '//用途選択時のノッチ数 '//2016/11/04 INSERT (P2-48) '//Works '//2014/08/05 INSERT '//P2-41
    '//2016/11/04 UPDATE START (P2-48) '//Works
    Public MstrNotchType_Plan As String = "" '//用途選択時のノッチ記録 '//ヘルプ表示時に使用 '//2012/07/10 ADD
    Public MstrHoodCLR_Plan As String = "" '//Pageごとのフード色の設定
    '//2016/11/04 UPDATE END (P2-48) '//Works
    Public gintLegend_HoodCLR_M As Short = 0 '//フード色凡例値           '//2014/08/05 INSERT '//P2-41
    Public gintLegend_HoodCLR_D As Short = 0 '//フード色凡例値           '//2014/08/05 INSERT '//P2-41
    Public gintLegend_fan As Short = 0 '              //送風機凡例
    Public gintLegend_filterunit As Short = 0 '              //フィルターユニット凡例
    Public gintLegend_grille As Short = 0 '              //グリル凡例
    Public gintLegend_hood As Short = 0 '              //フード凡例
    Public gintLegend_branch As Short = 0 '              //分岐凡例
    Public gintLegend_duct As Short = 0 '              //ダクト凡例
    Public gintLegend_switch As Short = 0 '              //スイッチ凡例
    Public gintLegend_Reset_Hood As Short = 0 '              //フードカラー凡例初期化

    Public ZumenArea As ZumenAreaRatio

    Public gintDuctPenSize100 As Integer
    Public gsngZumenZoom As Single
    Public gsngZumenRatio As Single

    ''' <summary>
    ''' Multiplies by a fixed factor and rounds with CInt, which rounds halves to the even integer.
    ''' For example, 100 gives 393.75 and returns 394, 8 gives 31.5 and returns 32, and 24 gives
    ''' 94.5 and returns 94. Although lngValue is ByRef, it is not modified.
    ''' </summary>
    Public Function m2b(ByRef lngValue As Integer) As Integer
        Return CInt(lngValue * 3.9375)
    End Function

    ''' <summary>
    ''' Subtracts the L_W X offset and then scales, so L_W must already hold the current offset and
    ''' ratio. For example, with OffsetX 100 and Ratio 0.5, a value of 300 becomes (300 - 100) * 0.5
    ''' = 100.
    ''' </summary>
    Public Function m2tX(ByRef lngValue As Integer) As Integer
        Return CInt((lngValue - L_W.OffsetX) * L_W.Ratio)
    End Function

    ''' <summary>
    ''' This is the vertical counterpart of m2tX and uses L_W.OffsetY with the same Ratio.
    ''' </summary>
    Public Function m2tY(ByRef lngValue As Integer) As Integer
        Return CInt((lngValue - L_W.OffsetY) * L_W.Ratio)
    End Function

    ''' <summary>
    ''' Widths and heights are differences between two positions, so they are scaled without
    ''' subtracting an offset.
    ''' </summary>
    Public Function m2tW(ByRef lngValue As Integer) As Integer
        Return CInt(lngValue * L_W.Ratio)
    End Function

    Public Function m2tH(ByRef lngValue As Integer) As Integer
        Return CInt(lngValue * L_W.Ratio)
    End Function

    ''' <summary>
    ''' An X within ±0.0001 counts as zero. The function then returns about π/2 for Y &gt;= 0 and
    ''' about -π/2 otherwise, which avoids dividing by a near-zero X. For negative X the angle is
    ''' mirrored from π. This means the result runs from about -π/2 to 3π/2 rather than the -π to π
    ''' range of Math.Atan2. For example, X = -1 and Y = -1 give 3.141592 - Atan(-1) ≈ 3.927.
    ''' </summary>
    Public Function Atn2(ByRef dblY As Double, ByRef dblX As Double) As Double
        If -0.0001 <= dblX And dblX <= 0.0001 Then
            If dblY >= 0 Then
                Return 1.570796
            Else
                Return -1.570796
            End If
        Else
            If dblX < 0 Then
                Return 3.141592 - Math.Atan(dblY / -dblX)
            Else
                Return Math.Atan(dblY / dblX)
            End If
        End If
    End Function

    ''' <summary>
    ''' Maps a position on the image control back to a source-image pixel by removing the display
    ''' offset and scaling by the source-to-display ratio. For example, with DstLeft 20, SrcWidth
    ''' 2000 and DstWidth 1000, a value of 120 gives (120 - 20) * 2 = 200. If DstWidth is 0, the
    ''' ratio is not finite and the CInt conversion fails.
    ''' </summary>
    Public Function c2bX(ByRef lngValue As Integer) As Integer
        Dim dblRatio As Double
        Dim objLead As AxTalsaZa.AxLEAD
        ' The control is looked up again on every call, so the result follows whichever tab is
        ' selected at that moment.
        Dim intTab As Short = CShort(My.Forms.frmMain.TabControl.SelectedIndex)
        objLead = My.Forms.frmMain.leadMain(intTab)
        dblRatio = objLead.SrcWidth / objLead.DstWidth
        Return CInt((lngValue - objLead.DstLeft) * dblRatio)
    End Function

    ''' <summary>
    ''' This is the vertical counterpart of c2bX, using DstTop and the SrcHeight/DstHeight ratio.
    ''' </summary>
    Public Function c2bY(ByRef lngValue As Integer) As Integer
        Dim dblRatio As Double
        Dim objLead As AxTalsaZa.AxLEAD
        Dim intTab As Short = CShort(My.Forms.frmMain.TabControl.SelectedIndex)
        objLead = My.Forms.frmMain.leadMain(intTab)
        dblRatio = objLead.SrcHeight / objLead.DstHeight
        Return CInt((lngValue - objLead.DstTop) * dblRatio)
    End Function

    ''' <summary>
    ''' This scales a length by the same ratio as c2bX but does not subtract DstLeft, because a
    ''' width does not depend on where the image is placed.
    ''' </summary>
    Public Function c2bW(ByRef lngValue As Integer) As Integer
        Dim dblRatio As Double
        Dim objLead As AxTalsaZa.AxLEAD
        Dim intTab As Short = CShort(My.Forms.frmMain.TabControl.SelectedIndex)
        objLead = My.Forms.frmMain.leadMain(intTab)
        dblRatio = objLead.SrcWidth / objLead.DstWidth
        Return CInt(lngValue * dblRatio)
    End Function

    ''' <summary>
    ''' This scales a height by the SrcHeight/DstHeight ratio without subtracting DstTop.
    ''' </summary>
    Public Function c2bH(ByRef lngValue As Integer) As Integer
        Dim dblRatio As Double
        Dim objLead As AxTalsaZa.AxLEAD
        Dim intTab As Short = CShort(My.Forms.frmMain.TabControl.SelectedIndex)
        objLead = My.Forms.frmMain.leadMain(intTab)
        dblRatio = objLead.SrcHeight / objLead.DstHeight
        Return CInt(lngValue * dblRatio)
    End Function
End Module
