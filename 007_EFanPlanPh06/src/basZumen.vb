' Holds the drawing editor's shared state and its bridge to Windows GDI. Public fields carry
' modes, mouse positions, paste geometry, figure collections and legend settings for the rest of
' the program. Thin wrappers and Declare imports expose GDI pens, brushes, fonts, shapes and
' bitmap copies, with handles passed as 32-bit Integer values. The m2t helpers shift a value by
' the offsets in L_W and scale it by L_W.Ratio. The c2b helpers go the other way: they map a
' position inside the active LEAD control's destination rectangle back to source-image pixels.
Partial Module basZumen

    Public PreBackGroundValue1 As Double
    Public PreBackGroundValue2 As Double
    Public PreBackGroundValue5 As Double
    Public PreBackGroundValue6 As Double

    Public gdblRatioMove As Double       '画像移動時の倍率
    Public gblnLineSw As Boolean         'フラグ

    Public gintStartSw As Short          'LeadToolに移動スタートフラグ

    Public gblnLotateSw As Boolean       'フラグ

    Public Const LeadMouse_Left As Short = 1
    Public Const LeadMouse_Right As Short = 2

    '基点構造体
    Public BaseLine As BaseLINE_DATA

    Public PAC_Kousei As PAC_Set_DATA

    '-----------------------------------------------------
    '   ズームアップ回数保持用
    '-----------------------------------------------------
    Public zoomUpCnt As Short
    Public _action As Boolean

    '-----------------------------------------------------
    '   Windows描画関連の関数宣言
    '-----------------------------------------------------
    Public Const R2_XORPEN As Short = 7 '白と白で黒のXOR色モード
    ''' <summary>
    ''' R2_COPYPEN draws the pen color as is. R2_XORPEN, just above, inverts what lies under the
    ''' pen, so drawing the same figure twice restores the background.
    ''' </summary>
    Public Const R2_COPYPEN As Short = 13

    ''' <summary>
    ''' Solid pen style for CreatePen. PS_DASH and PS_DOT, at the end of the module, are declared as
    ''' Public Short fields rather than as constants.
    ''' </summary>
    Public Const PS_SOLID As Short = 0
    ''' <summary>
    ''' GDI hatch index for crossed horizontal and vertical lines. It applies to hatched brushes,
    ''' not to CreateSolidBrush.
    ''' </summary>
    Public Const HS_CROSS As Short = 4
    '2014/12/09 AP52 追加 start
    'ISSUE-638   2015.01.16  start
    Public Const IMAGE_BITMAP As Short = 0
    'ISSUE-638   2015.01.16  end
    Public Const LR_LOADFROMFILE As Integer = &H10
    '2014/12/09 AP52 追加 end
    Public Const SRCCOPY As Integer = &HCC0020


    ''' <summary>
    ''' Every wrapper from here to CreateFont passes its arguments unchanged to WinApi.Gdi32. An
    ''' object selected into a DC should be selected out again before DeleteObject frees it.
    ''' </summary>
    Public Function SelectObject(ByVal hdc As Integer, ByVal hObject As Integer) As Integer
        Return WinApi.Gdi32.SelectObject(hdc, hObject)
    End Function
    Public Function CreatePen(ByVal nPenStyle As Integer, ByVal nWidth As Integer, ByVal crColor As Integer) As Integer
        Return WinApi.Gdi32.CreatePen(nPenStyle, nWidth, crColor)
    End Function
    Public Function CreateSolidBrush(ByVal crColor As Integer) As Integer
        Return WinApi.Gdi32.CreateSolidBrush(crColor)
    End Function
    Public Function DeleteObject(ByVal hObject As Integer) As Integer
        Return WinApi.Gdi32.DeleteObject(hObject)
    End Function
    Public Function GetDeviceCaps(ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
        Return WinApi.Gdi32.GetDeviceCaps(hdc, nIndex)
    End Function
    Public Function SetBkMode(ByVal hdc As Integer, ByVal nBkMode As Integer) As Integer
        Return WinApi.Gdi32.SetBkMode(hdc, nBkMode)
    End Function
    Public Function MoveToEx(ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByRef lpPoint As POINTAPI) As Integer
        Return WinApi.Gdi32.MoveToEx(hdc, X, Y, lpPoint)
    End Function
    Public Function LineTo(ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer) As Integer
        Return WinApi.Gdi32.LineTo(hdc, X, Y)
    End Function
    Public Function Ellipse(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer) As Integer
        Return WinApi.Gdi32.Ellipse(hdc, X1, Y1, X2, Y2)
    End Function
    ''' <summary>
    ''' The caller passes the first POINTAPI of its point array, and nCount tells GDI how many
    ''' consecutive points to read from there.
    ''' </summary>
    Public Function Polygon(ByVal hdc As Integer, ByRef lpPoint As POINTAPI, ByVal nCount As Integer) As Integer
        Return WinApi.Gdi32.Polygon(hdc, lpPoint, nCount)
    End Function
    Public Function Pie(ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer, ByVal X4 As Integer, ByVal Y4 As Integer) As Integer
        Return WinApi.Gdi32.Pie(hdc, X1, Y1, X2, Y2, X3, Y3, X4, Y4)
    End Function
    ''' <summary>
    ''' GDI expects 3n+1 points here: a start point, then two control points and an end point for
    ''' each curve. So cPoints of 4 draws one curve and 7 draws two joined curves.
    ''' </summary>
    Public Function PolyBezier(ByVal hdc As Integer, ByRef lppt As POINTAPI, ByVal cPoints As Integer) As Integer
        Return WinApi.Gdi32.PolyBezier(hdc, lppt, cPoints)
    End Function
    ''' <summary>
    ''' Types holds one PT_ flag byte for each point, read in step with lppt. PT_BEZIERTO points
    ''' come in threes, and PT_CLOSEFIGURE is combined with PT_LINETO or PT_BEZIERTO on the last
    ''' point of a figure.
    ''' </summary>
    Public Function PolyDraw(ByVal hDC As Integer, ByRef lppt As POINTAPI, ByRef Types As Byte, ByVal cPoints As Integer) As Long
        Return WinApi.Gdi32.PolyDraw(hDC, lppt, Types, cPoints)
    End Function
    Public Function SetBkColor(ByVal hdc As Integer, ByVal crColor As Integer) As Integer
        Return WinApi.Gdi32.SetBkColor(hdc, crColor)
    End Function
    Public Function FillRect(ByVal hdc As Integer, ByRef lpRect As RECT, ByVal hBrush As Integer) As Integer
        Return WinApi.Gdi32.FillRect(hdc, lpRect, hBrush)
    End Function
    ''' <summary>
    ''' Arguments follow GDI CreateFont order: height, width, escapement, orientation, weight
    ''' (FW_BOLD or FW_REGULAR), italic, underline, strikeout, charset, output precision, clip
    ''' precision, quality, pitch and family, then the face name.
    ''' </summary>
    Public Function CreateFont(ByVal H As Integer, ByVal W As Integer, ByVal E As Integer, ByVal O As Integer, ByVal p4 As Integer, ByVal i As Integer, ByVal u As Integer, ByVal S As Integer, ByVal c As Integer, ByVal OP As Integer, ByVal CP As Integer, ByVal Q As Integer, ByVal PAF As Integer, ByVal F As String) As Integer
        Return WinApi.Gdi32.CreateFont(H, W, E, O, p4, i, u, S, c, OP, CP, Q, PAF, F)
    End Function
    '論理ペン（GDI の LOGPEN と同じ並び）
    Public Structure LOGPEN
        Dim lopnStyle As Integer
        ''' <summary>
        ''' Only the X member carries the pen width. GDI ignores Y.
        ''' </summary>
        Dim lopnWidth As POINTAPI
        Dim lopnColor As Integer
    End Structure
    ''' <summary>
    ''' Reads a DC's current raster mode, such as R2_XORPEN or R2_COPYPEN, so a caller can put it
    ''' back after switching modes.
    ''' </summary>
    Public Declare Function GetROP2 Lib "gdi32" (ByVal hdc As Integer) As Integer






    '2014/12/09 AP52 追加 start
    'ISSUE-638   2015.01.16  start
    Public Declare Function LoadImage Lib "user32" Alias "LoadImageA" (ByVal hInst As Integer, ByVal lpsz As String, ByVal un1 As Integer, ByVal n1 As Integer, ByVal n2 As Integer, ByVal un2 As Integer) As Integer

    ''' <summary>
    ''' A memory DC made here must be freed with DeleteDC, not DeleteObject. A bitmap loaded through
    ''' LoadImage with LR_LOADFROMFILE can be selected into it to serve as the source of a copy.
    ''' </summary>
    Public Declare Function CreateCompatibleDC Lib "gdi32" (ByVal hdc As Integer) As Integer

    Public Declare Function DeleteDC Lib "gdi32" (ByVal hdc As Integer) As Integer

    ''' <summary>
    ''' Scales the source rectangle into the destination rectangle. With SRCCOPY the source pixels
    ''' replace the destination, and differing sizes stretch or shrink the image.
    ''' </summary>
    Public Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer

    'ISSUE-638   2015.01.16  end
    Public Declare Function Arc Lib "gdi32" (ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer, ByVal X4 As Integer, ByVal Y4 As Integer) As Integer

    ''' <summary>
    ''' Width and Height give the size of the ellipse that rounds each corner, not the size of the
    ''' rectangle.
    ''' </summary>
    Private Declare Function RoundRect Lib "gdi32" (ByVal hDC As Integer, ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Width As Integer, ByVal Height As Integer) As Integer

    Private Declare Function GetStockObject Lib "gdi32" (ByVal nIndex As Integer) As Integer
    ''' <summary>
    ''' Index values for GetDeviceCaps: color bits per pixel, and horizontal pixels per logical
    ''' inch.
    ''' </summary>
    Public Const BITSPIXEL As Short = 12
    Public Const LOGPIXELSX As Short = 88

    ''' <summary>
    ''' Background modes for SetBkMode. TRANSPARENT leaves the background untouched behind text,
    ''' hatches and broken pen lines, while OPAQUE fills it with the SetBkColor color.
    ''' </summary>
    Public Const TRANSPARENT As Short = 1
    Public Const OPAQUE As Short = 2

    Public Const PT_MOVETO As Long = 6
    Public Const PT_LINETO As Long = 2
    Public Const PT_BEZIERTO As Long = 4
    Public Const PT_CLOSEFIGURE As Long = 1

    ''' <summary>
    ''' Defaults for CreateFont's charset, precision, quality and pitch arguments. With
    ''' DEFAULT_CHARSET the font mapper chooses a charset from the face name and the system locale.
    ''' </summary>
    Public Const DEFAULT_CHARSET As Short = 1
    Public Const OUT_DEFAULT_PRECIS As Short = 0
    Public Const CLIP_DEFAULT_PRECIS As Short = 0
    Public Const DEFAULT_QUALITY As Short = 0
    Public Const DEFAULT_PITCH As Short = 0
    'ISSUE-638   2015.01.16  start
    Public Const FW_BOLD As Short = 700
    Public Const FW_REGULAR As Short = 400

    'ISSUE-638   2015.01.16  end
    '-----------------------------------------------------
    '   Mode 毎のATTRIBUTE 
    '-----------------------------------------------------
    Public mcintRangeMode As Short
    Public mcintRangeSW As Short

    Public mintCurrentMode As Short

    '-----------------------------------------------------
    Public mlngStartX As Integer
    Public mlngStartY As Integer
    Public mlngBeforeX As Integer
    Public mlngBeforeY As Integer

    '-----------------------------------------------------
    '   ベジェ情報保持用
    '-----------------------------------------------------
    '   ベジェ計算用
    '-----------------------------------------------------
    Public mlngBezierSeqNumber As Integer

    '-----------------------------------------------------
    '   ラベル入力関連
    '-----------------------------------------------------
    Public mintLabelTextIndex As Short

    '-----------------------------------------------------
    '   クリップボード用
    '-----------------------------------------------------
    Public gintCopyBuzaiID As Integer = 0

    Public gintPaste_X As Integer = 0
    Public gintPaste_Y As Integer = 0
    Public gintPaste_Top As Integer = 0
    Public gintPaste_Left As Integer = 0
    Public gintPaste_Width As Integer = 0
    Public gintPaste_Height As Integer = 0


    Public mzukeiClipboard As Zukei
    Public mlngGroopNo As Integer
    Public mlngBezierSeqNumber3 As Integer
    Public mlngGroopNo3 As Integer

    Public mlngAreaBoxSeqNumber As Integer
    Public mlngAreaGroopNo As Integer
    '-----------------------------------------------------

    '大きさ変更時のクリック選択コントロール配列
    Public mcolSizeHandles As New Collection

    '図形を格納するコレクション
    Public mcolZukeis As New Collection

    Public mcolZukeisDuctPlan As New Collection

    Public mcolZukeisEdit2Area As New Collection

    Public mcolZukeisRoomArea As New Collection '部屋名称/面積数値入力
    Public gintRoomAreaDisp As Short = 0 '部屋名称/面積数値表示

    Public mcolKigouZukeis As New Collection
    Public mcolSizeHandlesKigou As New Collection

    Private span As Integer = 10

    Public gcintPrnSw As Short '印刷のカラーモード用パラメータ
    Public gstrFileName As String

    Public MintUndoCnt As Short

    Public gintPointDrawSw As Integer = 0


    Public gobjTarget As Printing.PrintPageEventArgs


    Public gintCommentCopySw As Short = 0 'コメント複写
    Public gintZumenType As Short = 0     '平面図種類
    Public gintKigouMode As Short = 0     '記号配置モード
    Public gintKigouX As Short = 0        '記号配置モード
    Public gintKigouY As Short = 0        '記号配置モード
    Public gsngRatioBak As Single = 0

    Public MintKikiSymbol As Short    'ファンタイプ
    Public MintDsize As Short         'ダクトの大きさXX
    Public MintKikiType As Short      'ファンタイプ
    Public MstrKigou As String        'ファンタイプの記号
    Public MstrHinban As String       'ファンタイプの品番
    Public MintRoomID As Short        '空調符号
    Public MintRoomIDSub As Short     '空調符号
    Public MintKikiSymbolCnt As Short     '記号変更ファンのセット数
    Public MintKikiSymbolHonCnt As Short  '記号変更ファンのセット数（主）
    Public MintKikiTypeHon As Short       '記号変更ファンのセット数（主）
    Public MintKikiSymbolHonMax As Short  '記号変更ファンのセット数（主）
    Public MintLabelON As Short       '図面ごとのレイヤーグループの表示・非表示
    Public MintPasteMode As Short     'コピペモード

    Public MintDaisuMultiCnt As Short 'ファンの設定台数

    Public MsngDuctFloorLen As Single   'フロア図面のダクト長

    Public MstrColorName_B As String        '機器表のカラー名
    Public MstrColorName_C As String        '機器表のカラー名
    Public MstrColorName_P As String        '機器表のカラー名
    Public MstrColorName_PAC As String      '機器表のカラー名

    Public gintLineDraw_Mouse As Short    '1：始点　2：終点

    Public KigouDisp As KigouDisp_DATA
    Public gsngKigouRatio As Single = 1
    ''' <summary>
    ''' An upper bound of 4 gives five elements, indexed 0 through 4. The same applies to
    ''' gintScale_S, and gintPAC_Aite(3) holds four.
    ''' </summary>
    Public gsngKigouRatio06(4) As Single
    Public gsngMojiSize As Single = 0
    Public gintSymbolVentSizeCode As Short = 0       'A-1 給気　2 排気
    Public gintSymbolVentSizePer As Short = 0        'パーセント（＊は１００％）
    Public gintDuctColorMode As Short = 0
    Public gsngDuctRatio As Single = 0
    Public gsngDuctRatioNew As Single = 0
    Public gintKitchenImageSw As Short = 0

    Public mstrGFHinban As String = ""
    Public mstrGFKigou As String = ""
    Public mintGFKikiType As Short = 0
    Public gintScale_S(4) As Single
    Public gintPlanTitle As Short = 0

    Public DuctLINE_Reset As Short = 0    'アンドゥリドゥの時、repaintするかどうか　 1:yes 0:No
    Public gintPAC_ImageSW As Short = 0
    Public gintPAC_Aite(3) As Short
    Public gintLegend_Notch_M As Short = 0
    Public gintLegend_Notch_D As Short = 0
    Public MintSelectNotch_Plan As Short = 0       'ノッチタイプ
    Public MstrNotchType_Plan As String = ""       'ノッチタイプ
    Public MstrHoodCLR_Plan As String = ""
    Public gintLegend_HoodCLR_M As Short = 0
    Public gintLegend_HoodCLR_D As Short = 0
    Public gintLegend_fan As Short = 0
    Public gintLegend_filterunit As Short = 0
    Public gintLegend_grille As Short = 0
    Public gintLegend_hood As Short = 0
    Public gintLegend_branch As Short = 0
    Public gintLegend_duct As Short = 0
    Public gintLegend_switch As Short = 0

    Public gintLegend_Reset_Hood As Short = 0

    Public PS_DASH As Short = 1
    Public PS_DOT As Short = 2

    '#3104段階修正

    Function TextOut(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal s As String, ByVal cbString As Long) As Long
        Dim stLen As Integer
        Dim result As Integer

        ' Trailing spaces are trimmed before Len counts the characters, so the count given to
        ' TextOutW matches the string that is drawn. Len counts UTF-16 characters, which is what
        ' the wide-character call expects.
        s = RTrim(s)
        stLen = Len(s)
        result = TextOutW(hdc, x, y, s, stLen)

    End Function
    ''' <summary>
    ''' Scales by a fixed 3.9375, and CInt rounds halves to even. For example, 16 gives exactly 63,
    ''' and 2 gives 7.875, which rounds to 8.
    ''' </summary>
    Public Function m2b(ByRef lngValue As Integer) As Integer
        m2b = CInt(lngValue * 3.9375)
    End Function

    ''' <summary>
    ''' Subtracts the offset first and then scales. For example, a value of 500 with OffsetX 100 and
    ''' Ratio 0.5 gives (500 - 100) * 0.5 = 200.
    ''' </summary>
    Public Function m2tX(ByRef lngValue As Integer) As Integer
        m2tX = CInt((lngValue - L_W.OffsetX) * L_W.Ratio)
    End Function

    Public Function m2tY(ByRef lngValue As Integer) As Integer
        m2tY = CInt((lngValue - L_W.OffsetY) * L_W.Ratio)
    End Function

    ''' <summary>
    ''' Sizes are scaled without the offset because a size is the difference of two points, so the
    ''' offset cancels. With Ratio 0.5, a width of 300 gives 150.
    ''' </summary>
    Public Function m2tW(ByRef lngValue As Integer) As Integer
        m2tW = CInt(lngValue * L_W.Ratio)
    End Function

    Public Function m2tH(ByRef lngValue As Integer) As Integer
        m2tH = CInt(lngValue * L_W.Ratio)
    End Function

    ''' <summary>
    ''' Gives an angle in radians from dblY and dblX, using rounded constants for pi and pi/2.
    ''' </summary>
    Public Function Atn2(ByRef dblY As Double, ByRef dblX As Double) As Double
        ' When dblX is within 0.0001 of zero, the division is skipped and the result is plus or
        ' minus pi/2. It is plus when dblY is zero or more.
        If -0.0001 <= dblX And dblX <= 0.0001 Then
            If dblY >= 0 Then
                Atn2 = 1.570796
            Else
                Atn2 = -1.570796
            End If
        ElseIf dblX < 0 Then
            ' For negative X the angle is reflected from pi, so the results run from about pi/2 to
            ' 3pi/2 and are not wrapped to negative values. For example, y = -1 and x = -1 gives
            ' 3.141592 + 0.785398 = 3.92699.
            Atn2 = 3.141592 - Math.Atan(dblY / (-dblX))
        Else
            Atn2 = Math.Atan(dblY / dblX)
        End If
    End Function

    ''' <summary>
    ''' Converts an X position on the LEAD control into a source-image X by removing the control's
    ''' destination left edge and scaling by source width over destination width.
    ''' </summary>
    Public Function c2bX(ByRef lngValue As Integer) As Integer
        Dim dblRatio As Double
        Dim objLead As AxTalsaZa.AxLEAD

        ' A positive gintKigouMode means the symbol-placement form's control is used. Otherwise
        ' the control is the one on the frmMain tab that is currently selected.
        If gintKigouMode > 0 Then
            objLead = frmKigouPos.LEADMain
        Else
            Dim intKaisu As Short
            ' SelectedIndex is -1 when no tab is selected, and leadMain would then be indexed with
            ' -1.
            intKaisu = CShort(frmMain.TabControl.SelectedIndex)

            objLead = frmMain.leadMain(intKaisu)
        End If

        ' A DstWidth of zero makes the ratio infinite, and CInt then throws an overflow exception.
        dblRatio = objLead.SrcWidth / objLead.DstWidth

        ' For example, with SrcWidth 2000, DstWidth 1000 and DstLeft 50, a value of 150 gives (150
        ' - 50) * 2 = 200.
        c2bX = CInt((lngValue - objLead.DstLeft) * dblRatio)
    End Function

    ''' <summary>
    ''' Works like c2bX, but uses the control's destination top edge and the ratio of source height
    ''' to destination height.
    ''' </summary>
    Public Function c2bY(ByRef lngValue As Integer) As Integer
        Dim dblRatio As Double
        Dim objLead As AxTalsaZa.AxLEAD

        If gintKigouMode > 0 Then
            objLead = frmKigouPos.LEADMain
        Else
            Dim intKaisu As Short
            intKaisu = CShort(frmMain.TabControl.SelectedIndex)

            objLead = frmMain.leadMain(intKaisu)
        End If

        dblRatio = objLead.SrcHeight / objLead.DstHeight

        ' For example, with SrcHeight 1500, DstHeight 500 and DstTop 20, a value of 120 gives (120
        ' - 20) * 3 = 300.
        c2bY = CInt((lngValue - objLead.DstTop) * dblRatio)
    End Function

    ''' <summary>
    ''' Converts a width with the same control choice and ratio as c2bX but no offset, because a
    ''' width is measured between two points.
    ''' </summary>
    Public Function c2bW(ByRef lngValue As Integer) As Integer
        Dim dblRatio As Double
        Dim objLead As AxTalsaZa.AxLEAD

        If gintKigouMode > 0 Then
            objLead = frmKigouPos.LEADMain
        Else
            Dim intKaisu As Short
            intKaisu = CShort(frmMain.TabControl.SelectedIndex)

            objLead = frmMain.leadMain(intKaisu)
        End If
        dblRatio = objLead.SrcWidth / objLead.DstWidth

        ' For example, with SrcWidth 2000 and DstWidth 1000, a width of 40 gives 80.
        c2bW = CInt(lngValue * dblRatio)
    End Function

    ''' <summary>
    ''' Height counterpart of c2bW, scaled by source height over destination height with no offset.
    ''' </summary>
    Public Function c2bH(ByRef lngValue As Integer) As Integer
        Dim dblRatio As Double
        Dim objLead As AxTalsaZa.AxLEAD

        If gintKigouMode > 0 Then
            objLead = frmKigouPos.LEADMain
        Else
            Dim intKaisu As Short
            intKaisu = CShort(frmMain.TabControl.SelectedIndex)

            objLead = frmMain.leadMain(intKaisu)
        End If
        dblRatio = objLead.SrcHeight / objLead.DstHeight

        c2bH = CInt(lngValue * dblRatio)
    End Function

End Module
