' Holds the drawing code's shared state and its access to Win32 GDI. Public fields record mouse
' positions, paste rectangles, shape and symbol collections, duct settings and legend flags, and
' any caller can read or change them. Thin wrappers pass pen, brush, font and shape calls on to
' Gdi32, while Declare statements bind a few more gdi32 and user32 exports directly, with every
' handle typed as a 32-bit Integer. The m2t* helpers map mouse coordinates through L_W.OffsetX,
' L_W.OffsetY and L_W.Ratio, m2b scales by a fixed factor, Atn2 returns a direction angle, and
' TextOut draws trimmed UTF-16 text. Option Strict Off lets the helpers return Double arithmetic
' as Integer through implicit rounding.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Partial Module basZumen
    Public PreBackGroundValue1 As Double '非粘着用は最後に保持した座標を入れておく
    Public PreBackGroundValue2 As Double '非粘着用は最後に保持した座標を入れておく
    Public PreBackGroundValue5 As Double '非粘着用は最後に保持した座標を入れておく
    Public PreBackGroundValue6 As Double '非粘着用は最後に保持した座標を入れておく
    Public gdblRatioMove As Double

    Public gblnLineSw As Boolean

    Public gintStartSw As Short
    Public gintCopyBuzaiID As Integer = 0

    Public gblnLotateSw As Boolean

    Public Const LeadMouse_Left As Short = 1
    Public Const LeadMouse_Right As Short = 2

    Public BaseLine As BaseLINE_DATA
    Public PAC_Kousei As PAC_Set_DATA

    '作図 ライン
    Public Const R2_XORPEN As Short = 7 'ROPコード
    ''' <summary>
    ''' With R2_XORPEN (7) each pixel is XORed with the pen colour, so drawing the same figure twice
    ''' restores the pixels beneath it. R2_COPYPEN (13) paints the pen colour directly.
    ''' </summary>
    Public Const R2_COPYPEN As Short = 13 'ROPコード
    Public Const PS_SOLID As Short = 0
    ''' <summary>
    ''' PS_SOLID is a CreatePen style and HS_CROSS a CreateHatchBrush index that draws a horizontal
    ''' and vertical grid.
    ''' </summary>
    Public Const HS_CROSS As Short = 4

    Public gintPaste_X As Integer = 0
    Public gintPaste_Y As Integer = 0
    Public gintPaste_Top As Integer = 0
    Public gintPaste_Left As Integer = 0
    Public gintPaste_Width As Integer = 0
    Public gintPaste_Height As Integer = 0

    Public gintPointDrawSw As Integer = 0  '０：通常描画　１：ポイント先描画

#Region "追加部分 S----------------------------------------------------"
    Public ZumenArea As ZumenAreaRatio

    Public gintDuctPenSize100 As Integer
    Public gsngZumenZoom As Single
    Public gsngZumenRatio As Single

#End Region

#Region "追加部分 E----------------------------------------------------"
    Public DuctLINE_SW As Short
    ''' <summary>
    ''' The bound 10 declares indexes 0 to 10, which gives 11 entries.
    ''' </summary>
    Public DuctLINE_Weight(10) As Integer
    Public DuctLINE_Reset As Short = 0

    Public zoomUpCnt As Short
    Public _action As Boolean

    Public gintPlanTitle As Short = 0
    ' ユニコードを扱うためのAPI
    Public Declare Function GetROP2 Lib "gdi32" (ByVal hdc As Integer) As Integer
    ''' <summary>
    ''' The returned pen handle belongs to the caller. It must be freed with DeleteObject once it is
    ''' no longer selected into any DC, or the GDI object stays allocated.
    ''' </summary>
    Public Function CreatePen(ByVal nPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As Integer
        Return Gdi32.CreatePen(nPenStyle, nWidth, crColor)
    End Function
    Public Function CreateSolidBrush(ByVal crColor As Integer) As Integer
        Return Gdi32.CreateSolidBrush(crColor)
    End Function
    Public Function CreateHatchBrush(ByVal nIndex As Integer, ByVal crColor As Integer) As Integer
        Return Gdi32.CreateHatchBrush(nIndex, crColor)
    End Function
    ''' <summary>
    ''' Returns the object that was previously selected into hdc. The usual GDI order is to keep it
    ''' and select it back before calling DeleteObject on the new pen, brush or font, because an
    ''' object still selected into a DC is not freed.
    ''' </summary>
    Public Function SelectObject(ByVal hdc As Integer, ByVal hObject As Integer) As Integer
        Return Gdi32.SelectObject(hdc, hObject)
    End Function
    Public Function DeleteObject(ByVal hObject As Integer) As Integer
        Return Gdi32.DeleteObject(hObject)
    End Function
    ''' <summary>
    ''' With IMAGE_BITMAP and LR_LOADFROMFILE, lpsz is read as a file path, and the result is a
    ''' bitmap handle, or 0 on failure. A Declare with a String argument marshals it as ANSI, which
    ''' matches the LoadImageA entry point.
    ''' </summary>
    Public Declare Function LoadImage Lib "user32" Alias "LoadImageA" (ByVal hInst As Integer, ByVal lpsz As String, ByVal un1 As Integer, ByVal n1 As Integer, ByVal n2 As Integer, ByVal un2 As Integer) As Integer
    ''' <summary>
    ''' A memory DC made here is where a loaded bitmap is selected before StretchBlt copies it. It
    ''' is released with DeleteDC, not DeleteObject.
    ''' </summary>
    Public Declare Function CreateCompatibleDC Lib "gdi32" (ByVal hdc As Integer) As Integer
    Public Declare Function DeleteDC Lib "gdi32" (ByVal hdc As Integer) As Integer
    ''' <summary>
    ''' Scales the source rectangle to fit the destination rectangle, and with SRCCOPY the source
    ''' pixels replace the destination pixels. For example, a 100x50 source drawn into 200x100
    ''' doubles both axes.
    ''' </summary>
    Public Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer
    ''' <summary>
    ''' With nIndex set to BITSPIXEL (12) it returns the colour bits per pixel, and with LOGPIXELSX
    ''' (88) the horizontal logical dots per inch of hdc.
    ''' </summary>
    Public Function GetDeviceCaps(ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
        Return Gdi32.GetDeviceCaps(hdc, nIndex)
    End Function
    ''' <summary>
    ''' TRANSPARENT (1) leaves the background behind text, hatches and dashed strokes untouched,
    ''' while OPAQUE (2) fills it with the colour set by SetBkColor.
    ''' </summary>
    Public Function SetBkMode(ByVal hdc As Integer, ByVal nBkMode As Integer) As Integer
        Return Gdi32.SetBkMode(hdc, nBkMode)
    End Function
    Public Function SetBkColor(ByVal hdc As Integer, ByVal crColor As Integer) As Integer
        Return Gdi32.SetBkColor(hdc, crColor)
    End Function
    ''' <summary>
    ''' lpPoint receives the previous current position. LineTo then draws from the current position
    ''' to (X, Y) and moves the position there, so a polyline is one MoveToEx call followed by a
    ''' chain of LineTo calls.
    ''' </summary>
    Public Function MoveToEx(Of T As Structure)(ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByRef lpPoint As T) As Integer
        Return Gdi32.MoveToEx(hdc, X, Y, lpPoint)
    End Function
    Public Function LineTo(ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer) As Integer
        Return Gdi32.LineTo(hdc, X, Y)
    End Function
    ''' <summary>
    ''' Draws counterclockwise, under the default arc direction, on the ellipse bounded by
    ''' (X1,Y1)-(X2,Y2). It starts where the ray toward (X3,Y3) crosses the ellipse and ends where
    ''' the ray toward (X4,Y4) crosses it.
    ''' </summary>
    Public Declare Function Arc Lib "gdi32" (ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer, ByVal X4 As Integer, ByVal Y4 As Integer) As Integer
    ''' <summary>
    ''' The shape is outlined with the selected pen and filled with the selected brush, and the
    ''' right and bottom edges are excluded.
    ''' </summary>
    Public Function Ellipse(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
        Return Gdi32.Ellipse(hdc, X1, Y1, X2, Y2)
    End Function
    ''' <summary>
    ''' GDI closes the outline from the last of the nCount points back to the first and fills it
    ''' with the selected brush.
    ''' </summary>
    Public Function Polygon(Of T As Structure)(ByVal hdc As Integer, ByRef lpPoint As T, ByVal nCount As Integer) As Integer
        Return Gdi32.Polygon(hdc, lpPoint, nCount)
    End Function
    Public Function Rectangle(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
        Return Gdi32.Rectangle(hdc, X1, Y1, X2, Y2)
    End Function
    ''' <summary>
    ''' cPoints must be 3n+1, meaning a start point plus three points for each segment. For example,
    ''' 7 points give two joined curves.
    ''' </summary>
    Public Function PolyBezier(Of T As Structure)(ByVal hdc As Integer, ByRef lppt As T, ByVal cPoints As Integer) As Integer
        Return Gdi32.PolyBezier(hdc, lppt, cPoints)
    End Function
    ''' <summary>
    ''' Types supplies one PT_* code for each point, read by reference from the first element of a
    ''' byte array. Each PT_BEZIERTO must come in a run of three.
    ''' </summary>
    Public Function PolyDraw(Of T As Structure)(ByVal hDC As Integer, ByRef lppt As T, ByRef Types As Byte, ByVal cPoints As Integer) As Long
        Return Gdi32.PolyDraw(hDC, lppt, Types, cPoints)
    End Function

    ''' <summary>
    ''' Arguments go through in Win32 CreateFont order. The FW_* weights and the DEFAULT_*
    ''' precision, quality and pitch values below fill their slots.
    ''' </summary>
    Public Function CreateFont(ByVal H As Integer, ByVal W As Integer, ByVal E As Integer, ByVal O As Integer, ByVal p4 As Integer, ByVal i As Integer, ByVal u As Integer, ByVal S As Integer, ByVal c As Integer, ByVal OP As Integer, ByVal CP As Integer, ByVal Q As Integer, ByVal PAF As Integer, ByVal F As String) As Integer
        Return Gdi32.CreateFont(H, W, E, O, p4, i, u, S, c, OP, CP, Q, PAF, F)
    End Function

    Private Declare Function RoundRect Lib "gdi32" (ByVal hDC As Integer, ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Width As Integer, ByVal Height As Integer) As Integer
    Private Declare Function GetStockObject Lib "gdi32" (ByVal nIndex As Integer) As Integer

    Public Const BITSPIXEL As Short = 12
    Public Const LOGPIXELSX As Short = 88

    Public gintCommentCopySw As Short = 0
    Public gintZumenType As Short = 0

    Public Const IMAGE_BITMAP As Short = 0
    Public Const LR_LOADFROMFILE As Integer = &H10
    Public Const SRCCOPY As Integer = &HCC0020

    '追加2004/08/08 TnClassに移行 PIC1--------------------------------------------->
    Public Const TRANSPARENT As Short = 1
    Public Const OPAQUE As Short = 2
    '追加2004/08/08 TnClassに移行 PIC1<---------------------------------------------

    '追加2004/08/08 TnClassに移行 BEZI1--------------------------------------------->
    Public Const PT_MOVETO As Long = 6
    ''' <summary>
    ''' PT_MOVETO starts a figure, and PT_LINETO and PT_BEZIERTO extend it. PT_CLOSEFIGURE is ORed
    ''' onto the last code to close the figure, so 2 Or 1 = 3 closes it with a line.
    ''' </summary>
    Public Const PT_LINETO As Long = 2
    Public Const PT_BEZIERTO As Long = 4
    Public Const PT_CLOSEFIGURE As Long = 1
    ''' <summary>
    ''' GDI honours dash and dot styles only for pens of width 1 or less, so wider pens made with
    ''' these styles come out solid.
    ''' </summary>
    Public PS_DASH As Short = 1
    Public PS_DOT As Short = 2
    '追加2004/08/08 TnClassに移行 BEZI1<---------------------------------------------

    '追加2004/08/08 TnClassに移行 MOJI1--------------------------------------------->
    Public Const DEFAULT_CHARSET As Short = 1
    Public Const OUT_DEFAULT_PRECIS As Short = 0
    Public Const CLIP_DEFAULT_PRECIS As Short = 0
    Public Const DEFAULT_QUALITY As Short = 0
    Public Const DEFAULT_PITCH As Short = 0
    ''' <summary>
    ''' Weights for CreateFont, where 700 is bold and 400 is normal.
    ''' </summary>
    Public Const FW_BOLD As Short = 700
    Public Const FW_REGULAR As Short = 400
    '追加2004/08/08 TnClassに移行 MOJI1<---------------------------------------------

    '追加2004/08/08 TnClassに移行 KUKEI1--------------------------------------------->
    Public mcolZukeis As New Collection
    ''' <summary>
    ''' VB Collection objects are 1-based and hold references, so removing an item by index shifts
    ''' the later items down by one.
    ''' </summary>
    Public mcolZukeisDuctPlan As New Collection
    Public mcolZukeisEdit2Area As New Collection
    Public mcolSizeHandles As New Collection

    Public mcolZukeisRoomArea As New Collection
    Public gintRoomAreaDisp As Short = 0

    Public mcintRangeMode As Short
    Public mcintRangeSW As Short
    Public mintCurrentMode As Short
    Public mlngStartX As Integer '開始点のX座標
    Public mlngStartY As Integer '開始点のY座標
    Public mlngBeforeX As Integer   '前回のマウス移動先のX座標
    Public mlngBeforeY As Integer   '前回のマウス移動先のY座標
    Public mlngBezierSeqNumber As Integer
    Public mintLabelTextIndex As Short      '文字配列入力位置
    Public mzukeiClipboard As Zukei
    Public mlngGroopNo As Integer
    Public mlngBezierSeqNumber3 As Integer
    Public mlngGroopNo3 As Integer
    Public mlngAreaBoxSeqNumber As Integer
    Public mlngAreaGroopNo As Integer
    '追加2004/08/08 TnClassに移行 KUKEI1<---------------------------------------------

    '追加2004/08/08 TnClassに移行 KIGOU1--------------------------------------------->
    Public gcintPrnSw As Short
    'ファイル情報 ********************
    Public gstrFileName As String               'ファイル名
    '記号配置情報 ********************

    Public gobjTarget As PrintPageEventArgs
    Public mcolKigouZukeis As New Collection
    Public mcolSizeHandlesKigou As New Collection
    Private span As Integer = 10
    Public MintKikiSymbol As Short              '機器の形状
    Public MintDsize As Short                   '機器の大きさ
    Public MintKikiType As Short
    Public MstrKigou As String
    Public MstrHinban As String
    Public MintRoomID As Short                  'ＲＯＯＭのＩＤ
    Public MintRoomIDSub As Short               'ＲＯＯＭのＩＤ-サブ
    Public MintKikiSymbolCnt As Short           '敷地の全体数
    Public MintKikiSymbolHonCnt As Short        '現在の本数(コピーはしない)
    Public MintKikiTypeHon As Short
    Public MintKikiSymbolHonMax As Short        '現在の本数(コピー数を含む)
    Public MintLabelON As Short
    Public MintPasteMode As Short
    Public MintDaisuMultiCnt As Short

    '20040627 追加 CD,PS,PFsize を変える
    Public gsngKigouRatio As Single = 1  '記号の縮小率
    Public gsngMojiSize As Single = 0
    Public gintSymbolVentSizeCode As Short = 0
    Public gintSymbolVentSizePer As Short = 0

    'ダクト設定
    Public gintDuctColorMode As Short = 0
    Public gsngDuctRatio As Single = 0
    Public gsngDuctRatioNew As Single = 0
    Public MsngDuctFloorLen As Single


    'ここから♯1173関連追加
    Public gintKitchenImageSw As Short = 0
    Public mstrGFHinban As String = ""
    Public mstrGFKigou As String = ""
    Public mintGFKikiType As Short = 0
    'ここまで#1173一連

    Public gintScale_S(4) As Single '補足記号のテキストサイズ

    'PAC図取得情報 2016/6/2
    Public gintPAC_ImageSW As Short = 0
    ''' <summary>
    ''' The bound 3 declares indexes 0 to 3, which gives four entries.
    ''' </summary>
    Public gintPAC_Aite(3) As Short

    'フード設定
    Public gintHanreiBunri As Short = 0  '凡例をフード全体図枠から分離する：凡例を01捨象単色・02原寸カラーのいずれかを列挙するシート枠から分離する。

    'END -----------------------

    '機器仕様書表示許可フラグ
    Public gintHanreiDisp As Short = 0
    Public gintLegend_Notch_M As Short = 0   'ノッチ無し（製缶）
    Public gintLegend_Notch_D As Short = 0   'ノッチ有り（ＢＯＸ）
    Public MintSelectNotch_Plan As Short = 0     'ノッチ形状 有り/無し
    Public MstrNotchType_Plan As String = "" 'ノッチ形状 種類
    Public MstrColorName_B As String '仕上色適用名称（Ｂ）
    Public MstrColorName_C As String '仕上色適用名称（Ｃ）
    Public MstrColorName_P As String '仕上色適用名称（Ｐ）
    Public MstrColorName_PAC As String 'PAC対応色名称(2016/5/12)
    Public gintLineDraw_Mouse As Short
    Public MstrHoodCLR_Plan As String = "" '仕上色区分（凡例用）
    Public gintLegend_HoodCLR_M As Short = 0 'フードカラー区分：無塗装
    Public gintLegend_HoodCLR_D As Short = 0 'フードカラー区分：有塗装
    Public gintLegend_fan As Short = 0
    Public gintLegend_filterunit As Short = 0
    Public gintLegend_grille As Short = 0
    Public gintLegend_hood As Short = 0
    Public gintLegend_branch As Short = 0
    Public gintLegend_duct As Short = 0
    Public gintLegend_switch As Short = 0
    Public gintLegend_Reset_Hood As Short = 0
#End Region

    ''' <summary>
    ''' Callers go through this wrapper, which trims the string for TextOutW. The text is drawn as
    ''' UTF-16 and the count is the trimmed string's length, so an empty or all-space string draws
    ''' nothing.
    ''' </summary>
    Public Function TextOut(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal s As String, ByVal cbString As Long) As Long
        ' Len counts UTF-16 code units, which is the count TextOutW expects, so a surrogate pair
        ' counts as two.
        Dim nLen As Integer

        'sの後ろの空白を除く
        s = RTrim(s)

        '文字数
        nLen = Len(s)


        ' Positions the text at (x, y) according to the DC's text alignment, using the selected
        ' font, text colour and background mode.
        Gdi32.TextOutW(hdc, x, y, s, nLen)
    End Function

    '1ポイントを１毎時に変換
    Public Function m2b(ByRef lngValue As Integer) As Integer
        ' 3.9375 is applied as a Double, and the product is converted to Integer with banker's
        ' rounding. For example, 4 gives 15.75, which becomes 16, and 2 gives 7.875, which becomes
        ' 8.
        Return (lngValue * 3.9375)
    End Function

    ''' <summary>
    ''' Subtracts the offset before scaling, so L_W.OffsetX maps to 0. For example, 150 with OffsetX
    ''' 50 and Ratio 0.5 gives 50. A fractional product is rounded back to Integer, and the ByRef
    ''' argument is not changed.
    ''' </summary>
    Public Function m2tX(ByRef lngValue As Integer) As Integer
        '計算により求めたｘ座標変換(Mouth座標用)
        Return ((lngValue - L_W.OffsetX) * L_W.Ratio)
    End Function

    ''' <summary>
    ''' Maps Y the same way using L_W.OffsetY. Both axes share L_W.Ratio, so shapes keep their
    ''' proportions.
    ''' </summary>
    Public Function m2tY(ByRef lngValue As Integer) As Integer
        '計算により求めたｙ座標変換(Mouth座標用)
        Return ((lngValue - L_W.OffsetY) * L_W.Ratio)
    End Function

    ''' <summary>
    ''' A width is a difference between two coordinates, so only the ratio applies. For example, 40
    ''' at Ratio 0.5 gives 20 whatever the offset is.
    ''' </summary>
    Public Function m2tW(ByRef lngValue As Integer) As Integer
        '計算により求めたＷidth座標変換(Mouth座標用)
        Return (lngValue * L_W.Ratio)
    End Function

    ''' <summary>
    ''' Computes exactly what m2tW does, applied to heights.
    ''' </summary>
    Public Function m2tH(ByRef lngValue As Integer) As Integer
        '計算により求めたHight座標変換(Mouth座標用)
        Return (lngValue * L_W.Ratio)
    End Function

    ''' <summary>
    ''' Returns radians from the positive X axis in the range of about -π/2 to 3π/2, not the -π to π
    ''' of Math.Atan2. For example, Y=-1 and X=-1 give 3.926990 here, while Math.Atan2 gives
    ''' -2.356194.
    ''' </summary>
    Public Function Atn2(ByRef dblY As Double, ByRef dblX As Double) As Double

        ' Any |X| up to 0.0001 counts as vertical, which also avoids dividing by zero. Y = 0 with
        ' X = 0 yields +π/2.
        If -0.0001 <= dblX And dblX <= 0.0001 Then      'DblXが0の場合
            If dblY >= 0 Then   'DblYが0より上の場合
                Atn2 = 1.570796
            Else        'DblYが0より下の場合
                Atn2 = -1.570796
            End If
            Exit Function
        End If

        ' Negating X keeps the divisor positive, and subtracting the arctangent from π places the
        ' angle in the second or third quadrant. For example, Y=1 and X=-1 give 3.141592 -
        ' 0.785398 = 2.356194.
        If dblX < 0 Then    '左の場合
            Atn2 = 3.141592 - System.Math.Atan(dblY / -dblX)
            Exit Function
        End If

        ' For X above 0.0001 the plain arctangent already lies between -π/2 and π/2.
        Atn2 = System.Math.Atan(dblY / dblX)

    End Function

    Public gintKigouMode As Short = 0
    Public gintKigouX As Short = 0
    Public gintKigouY As Short = 0
    Public gsngRatioBak As Single = 0

    ''' <summary>
    ''' The gate of the symbol labels (Zukei.DrawKigou*): here the labels follow MintLabelON.
    ''' </summary>
    Public Function IsKigouLabelDraw(ByVal strStrings As String) As Short
        ' The result depends only on MintLabelON, so every label text gets the same answer.
        IsKigouLabelDraw = MintLabelON
    End Function

End Module
