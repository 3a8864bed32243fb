' Holds the plan editor's shared drawing state: mode flags, counters, paste and clipboard data,
' legend switches and shape collections, plus GDI constants, thin GDI wrappers and coordinate,
' text-size and data-access helpers. Shapes are drawn in drawing units: m2b scales millimetres to
' background pixels, m2t* maps drawing coordinates to the screen through L_W's offset and ratio,
' and c2b* maps onto the capture image through the leadMain control of the selected tab. The label
' and text measuring functions split on line feeds and return their sizes through m2b.
' ReadDuctBuzaiData fills a grid from tblBuzaiK through the shared gcmd command and gdbRD reader,
' so gcmd must already have a usable connection. GetChamberSize2 reads one length column of
' tbl_Dev through gcnMstDatabase.
Option Strict Off
Option Explicit On

Imports System.Collections.ObjectModel
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports AxTalsaZa

Partial Module basZumen

    'PAC調整値
    Public PAC_Kousei As PAC_Set_DATA


    '付属
    Public PreBackGroundValue1 As Double
    Public PreBackGroundValue2 As Double
    Public PreBackGroundValue5 As Double
    Public PreBackGroundValue6 As Double


#Region "作図部品定義"

    Public zoomUpCnt As Short
    Public gdblRatioMove As Double

#End Region

    Public _action As Boolean   '描画アクション実行中フラグ

    Public gblnLineSw As Boolean                '連続線描画ﾓｰﾄﾞ
    Public gintStartSw As Short                 '経路描画ﾓｰﾄﾞ(0:未描画、1:開始、2:曲折点)
    Public gblnLotateSw As Boolean              '回転ﾌﾗｸﾞ(True:90度、FALSE:45度)



#Region "変数定義"

    '定数定義
    Public Const LeadMouse_Left As Short = 1  '左ボタン
    Public Const LeadMouse_Right As Short = 2 '右ボタン

    ' Win32APIのwingdi.h, wininstl.hで定義されている定数
    Public Const R2_XORPEN As Short = 7
    ''' <summary>
    ''' GetROP2 reports these mix modes; with XOR, drawing the same line twice restores the pixels
    ''' beneath it.
    ''' </summary>
    Public Const R2_COPYPEN As Short = 13

    ' PenStyles
    Public Const PS_SOLID As Short = 0
    Public Const HS_CROSS As Short = 4

    ' Image
    Public Const IMAGE_BITMAP As Short = 0
    Public Const LR_LOADFROMFILE As Integer = &H10
    Public Const SRCCOPY As Integer = &HCC0020  ' dest = source

    ' Device Context Parameter for GetDeviceCaps()
    Public Const BITSPIXEL As Short = 12
    Public Const LOGPIXELSX As Short = 88

    ' Background Mode
    Public Const TRANSPARENT As Short = 1
    Public Const OPAQUE As Short = 2

    ' BezierVertexType
    Public Const PT_MOVETO As Long = 6
    ''' <summary>
    ''' Vertex-type codes for the Types byte array given to PolyDraw; in GDI, PT_CLOSEFIGURE is
    ''' combined by Or with PT_LINETO or PT_BEZIERTO on a figure's last point.
    ''' </summary>
    Public Const PT_LINETO As Long = 2
    Public Const PT_BEZIERTO As Long = 4
    Public Const PT_CLOSEFIGURE As Long = 1

    ' Font
    Public Const DEFAULT_CHARSET As Short = 1
    Public Const OUT_DEFAULT_PRECIS As Short = 0
    Public Const CLIP_DEFAULT_PRECIS As Short = 0
    Public Const DEFAULT_QUALITY As Short = 0
    Public Const DEFAULT_PITCH As Short = 0

    Public Const FW_BOLD As Short = 700
    Public Const FW_REGULAR As Short = 400

#End Region


    ' 変数定義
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

    '貫通線グルーピング(流量記入)
    Public mlngBezierSeqNumber3 As Integer
    Public mlngGroopNo3 As Integer

    '2016/09/14 エリア描画
    Public mlngAreaBoxSeqNumber As Integer
    Public mlngAreaGroopNo As Integer

    Public gcintPrnSw As Short
    Public gstrFileName As String
    Public BaseLine As BaseLINE_DATA
    Public MintUndoCnt As Short
    Public gobjTarget As Printing.PrintPageEventArgs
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

    '読込(1)or貼付(2)モード
    Public MintPasteMode As Short

    Public MintDaisuMultiCnt As Short
    Public MsngDuctFloorLen As Single
    Public MstrColorName_B As String
    Public MstrColorName_C As String
    Public MstrColorName_P As String
    Public MstrColorName_PAC As String

    '線描画のマウスの状態
    Public gintLineDraw_Mouse As Short

    Public gintDuctPenSize100 As Integer

    Public gsngZumenZoom As Single
    Public gsngZumenRatio As Single

    'window api 定義
    ' The linked shape class (Zukei) calls these as basZumen.X; they hand on to the stand-in (WinApi).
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
    Public Function GetDeviceCaps(ByVal hdc As Integer, ByVal nIndex As Integer) As Integer
        Return WinApi.Gdi32.GetDeviceCaps(hdc, nIndex)
    End Function
    Public Function SetBkMode(ByVal hdc As Integer, ByVal nBkMode As Integer) As Integer
        Return WinApi.Gdi32.SetBkMode(hdc, nBkMode)
    End Function
    Public Function SetBkColor(ByVal hdc As Integer, ByVal crColor As Integer) As Integer
        Return WinApi.Gdi32.SetBkColor(hdc, crColor)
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
    Public Function PolyDraw(ByVal hDC As Integer, ByRef lppt As POINTAPI, ByRef Types As Byte, ByVal cPoints As Integer) As Long
        Return WinApi.Gdi32.PolyDraw(hDC, lppt, Types, cPoints)
    End Function
    Public Function CreateFont(ByVal H As Integer, ByVal W As Integer, ByVal E As Integer, ByVal O As Integer, ByVal p4 As Integer, ByVal i As Integer, ByVal u As Integer, ByVal S As Integer, ByVal c As Integer, ByVal OP As Integer, ByVal CP As Integer, ByVal Q As Integer, ByVal PAF As Integer, ByVal F As String) As Integer
        Return WinApi.Gdi32.CreateFont(H, W, E, O, p4, i, u, S, c, OP, CP, Q, PAF, F)
    End Function

    '論理ペン（GDI の LOGPEN と同じ並び）
    Public Structure LOGPEN
        ''' <summary>
        ''' GDI reads the pen width from the X member of this POINT; Y is not used.
        ''' </summary>
        Dim lopnStyle As Integer
        Dim lopnWidth As POINTAPI
        Dim lopnColor As Integer
    End Structure
    ''' <summary>
    ''' Unlike the wrappers above, these are declared straight against gdi32 and user32, with
    ''' handles held as 32-bit Integer; LoadImage is bound to the ANSI entry point.
    ''' </summary>
    Public Declare Function GetROP2 Lib "gdi32" (ByVal hdc As Integer) As Integer
    Public Declare Function LoadImage Lib "user32" Alias "LoadImageA" (ByVal hInst As Integer, ByVal lpsz As String, ByVal un1 As Integer, ByVal n1 As Integer, ByVal n2 As Integer, ByVal un2 As Integer) As Integer
    Public Declare Function CreateCompatibleDC Lib "gdi32" (ByVal hdc As Integer) As Integer
    Public Declare Function DeleteDC Lib "gdi32" (ByVal hdc As Integer) As Integer
    Public Declare Function StretchBlt Lib "gdi32" (ByVal hdc As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hSrcDC As Integer, ByVal xSrc As Integer, ByVal ySrc As Integer, ByVal nSrcWidth As Integer, ByVal nSrcHeight As Integer, ByVal dwRop As Integer) As Integer
    Public Declare Function Arc Lib "gdi32" (ByVal hdc As Integer, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer, ByVal X3 As Integer, ByVal Y3 As Integer, ByVal X4 As Integer, ByVal Y4 As Integer) As Integer
    Private Declare Function RoundRect Lib "gdi32" (ByVal hDC As Integer, ByVal Left As Integer, ByVal Top As Integer, ByVal Right As Integer, ByVal Bottom As Integer, ByVal Width As Integer, ByVal Height As Integer) As Integer
    Private Declare Function GetStockObject Lib "gdi32" (ByVal nIndex As Integer) As Integer

    Public gintCommentCopySw As Short = 0
    Public gintZumenType As Short = 0
    Public gintKigouMode As Short = 0
    Public gintKigouX As Short = 0
    Public gintKigouY As Short = 0
    Public gsngRatioBak As Single = 0
    Public gintCopyBuzaiID As Integer = 0
    Public gintPaste_X As Integer = 0
    Public gintPaste_Y As Integer = 0
    Public gintPaste_Top As Integer = 0
    Public gintPaste_Left As Integer = 0
    Public gintPaste_Width As Integer = 0
    Public gintPaste_Height As Integer = 0
    Public gintPointDrawSw As Integer = 0
    Public DuctLINE_Reset As Short = 0
    Public gintPlanTitle As Short = 0
    Public PS_DASH As Short = 1
    Public PS_DOT As Short = 2
    ''' <summary>
    ''' These are Microsoft.VisualBasic Collections created once when the module initializes; they
    ''' are 1-based, so callers index them from 1.
    ''' </summary>
    Public mcolZukeis As New Collection
    Public mcolZukeisDuctPlan As New Collection
    Public mcolZukeisEdit2Area As New Collection
    Public mcolSizeHandles As New Collection
    Public mcolZukeisRoomArea As New Collection
    Public gintRoomAreaDisp As Short = 0
    Public mcolKigouZukeis As New Collection
    Public mcolSizeHandlesKigou As New Collection
    Private span As Integer = 10
    Public gsngKigouRatio As Single = 1
    Public gsngMojiSize As Single = 0
    Public gintSymbolVentSizeCode As Short = 0
    Public gintSymbolVentSizePer As Short = 0
    Public gintDuctColorMode As Short = 0
    Public gsngDuctRatio As Single = 0
    Public gsngDuctRatioNew As Single = 0
    Public gintKitchenImageSw As Short = 0
    Public mstrGFHinban As String = ""
    Public mstrGFKigou As String = ""
    Public mintGFKikiType As Short = 0
    ''' <summary>
    ''' Bound 4 gives five entries, indexes 0 to 4.
    ''' </summary>
    Public gintScale_S(4) As Single
    Public gintPAC_ImageSW As Short = 0
    ''' <summary>
    ''' Bound 3 gives four entries, indexes 0 to 3.
    ''' </summary>
    Public gintPAC_Aite(3) As Short
    Public gintLegend_Notch_M As Short = 0
    Public gintLegend_Notch_D As Short = 0
    Public MintSelectNotch_Plan As Short = 0
    Public MstrNotchType_Plan As String = ""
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

    Public Function TextOut(ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer, ByVal s As String, ByVal cbString As Long) As Long
        Dim Length As Integer
        ' Trailing blanks are dropped and the length is taken after trimming, so cbString is
        ' ignored; "AB  " is drawn as two characters.
        s = RTrim(s)
        Length = Len(s)

        TextOutW(hdc, x, y, s, Length)
    End Function

    ' ミリ単位から背景図ピクセルに変換
    Public Function m2b(ByRef lngValue As Integer) As Integer
        ' Fixed scale factor with CInt rounding: 100 gives 393.75, returned as 394.
        Return CInt(lngValue * 3.9375)
    End Function

    ' 図面座標から画面座標に変換
    Public Function m2tX(ByRef lngValue As Integer) As Integer
        ' The offset is subtracted before scaling: with OffsetX 100 and Ratio 0.5, the value 300
        ' maps to 100, so L_W must be set before any mapping.
        Return CInt((lngValue - L_W.OffsetX) * L_W.Ratio)
    End Function

    Public Function m2tY(ByRef lngValue As Integer) As Integer
        Return CInt((lngValue - L_W.OffsetY) * L_W.Ratio)
    End Function

    Public Function m2tW(ByRef lngValue As Integer) As Integer
        ' Sizes are only scaled, never shifted: width 200 at Ratio 0.5 becomes 100.
        Return CInt(lngValue * L_W.Ratio)
    End Function

    Public Function m2tH(ByRef lngValue As Integer) As Integer
        Return CInt(lngValue * L_W.Ratio)
    End Function

    ' atan2相当の角度（ラジアン）を返す
    Public Function Atn2(ByRef dblY As Double, ByRef dblX As Double) As Double
        ' X within ±0.0001 is treated as zero to avoid dividing by it; the result is then
        ' ±1.570796 depending on the sign of Y, and Y = 0 gives the positive value.
        If -0.0001 <= dblX And dblX <= 0.0001 Then
            If dblY >= 0 Then
                Return 1.570796
            Else
                Return -1.570796
            End If

        ElseIf 0 > dblX Then
            ' For negative X the result lies between π/2 and 3π/2: (-1, 1) gives about 2.356, and
            ' (-1, -1) gives about 3.927 rather than a negative angle.
            Return 3.141592 - Math.Atan(dblY / (-dblX))

        Else
            ' For positive X the plain arctangent is used, so the result stays between -π/2 and
            ' π/2.
            Return Math.Atan(dblY / dblX)
        End If
    End Function

    ' 図面縮小表示のための座標変換（背景図基準（ミリ単位）からキャプチャ画像用ピクセルに変換）
    Public Function c2bX(ByRef lngValue As Integer) As Integer
        Dim sngRatio As Double
        ' Each tab has its own leadMain control, so the result depends on which tab is selected
        ' when this is called.
        Dim intTabNo As Short = frmMain2.TabControl.SelectedIndex
        With frmMain2.leadMain(intTabNo)
            ' Source-to-destination width ratio: with SrcWidth 2000 and DstWidth 500, a value 50
            ' past DstLeft maps to 200; DstWidth must be nonzero.
            sngRatio = .SrcWidth / .DstWidth

            Return CInt((lngValue - .DstLeft) * sngRatio)
        End With
    End Function

    Public Function c2bY(ByRef lngValue As Integer) As Integer
        Dim sngRatio As Double
        Dim intTabNo As Short = frmMain2.TabControl.SelectedIndex
        With frmMain2.leadMain(intTabNo)
            ' Same mapping as c2bX, on the vertical axis, using heights and DstTop.
            sngRatio = .SrcHeight / .DstHeight

            Return CInt((lngValue - .DstTop) * sngRatio)
        End With
    End Function

    Public Function c2bW(ByRef lngValue As Integer) As Integer
        Dim sngRatio As Double
        Dim intTabNo As Short = frmMain2.TabControl.SelectedIndex
        With frmMain2.leadMain(intTabNo)
            ' Sizes use only the ratio and no DstLeft shift, so a width of 50 at ratio 4 becomes
            ' 200.
            sngRatio = .SrcWidth / .DstWidth


            Return CInt(lngValue * sngRatio)
        End With
    End Function

    Public Function c2bH(ByRef lngValue As Integer) As Integer
        Dim sngRatio As Double
        Dim intTabNo As Short = frmMain2.TabControl.SelectedIndex
        With frmMain2.leadMain(intTabNo)
            ' Height counterpart of c2bW, scaled by SrcHeight / DstHeight.
            sngRatio = .SrcHeight / .DstHeight

            Return CInt(lngValue * sngRatio)
        End With
    End Function


    ''' <summary>
    '''     ﾀﾞｸﾄ用部材から、全更新の時、整理用フレックスセットの作成
    '''         ｷｯﾁﾝなど最新取り込み用・・・グリッドへの部材ｾｯﾄ
    ''' </summary>
    ''' <param name="flexTarget"></param>
    ''' <remarks></remarks>
    Public Sub ReadDuctBuzaiData(ByRef flexTarget As C1FlexGrid)
        ' Running group number written into the second column; it rises at each syu 0 row and at
        ' each change of RoomID among rows with RoomID 1000 or more.
        Dim MaxKikiType As Short = 0 '最大機器数
        Dim RoomIDNext As Short = 0 '室ID    2018/04/28

        '全消去
        With flexTarget
            ' Keeps the header row and one data row; inserting a blank row at index 1 pushes the
            ' old row to index 2, where it is removed, so a single blank row remains below the
            ' header.
            .Rows.Count = 2    'rowヘッダーを残す
            .AddItem("", 1)    'rowを追加する
            .RemoveItem(2)     '追加したrowを削除する
        End With

        RoomIDNext = 0

        ' Rooms 300 to 999 are skipped, and the ordering by RoomID then syu lets a change of
        ' RoomID be detected by comparing with the previous row.
        gcmd.CommandText = "select * from tblBuzaiK WHERE RoomID<300 OR RoomID>=1000 ORDER BY RoomID,syu"

        'レコードセットのオープン
        gdbRD = gcmd.ExecuteReader()

        While gdbRD.Read()
            Dim A_SyuName As String = "" '機器選択
            Dim intTy As Short = 0

            ' intTy stays 0 only for the kinds that are shown in the grid; the kinds that set it
            ' to 1 are only read and skipped.
            Select Case gdbRD("syu")
                Case 0 '本体
                    A_SyuName = "本体"
                    MaxKikiType += 1

                Case 1 'ダクト
                    A_SyuName = "ﾀﾞｸﾄ"
                    intTy = 1

                Case 4 'パイプフード
                    A_SyuName = "ﾊﾟｲﾌﾟﾌｰﾄﾞ"

                Case 10, 5, 12  'グリル
                    A_SyuName = "ｸﾞﾘﾙ"
                Case 3 '分岐ボックス
                    A_SyuName = "分岐ﾁｬﾝﾊﾞｰ"

                Case 2 '分岐Y管
                    A_SyuName = "分岐Y管"
                    ' The Y-pipe label changes when the flag looked up from HinbanB is recognised
                    ' by IsTY.
                    If IsTY(GetKikiFlg_N(CStr(gdbRD("HinbanB")))) = 1 Then A_SyuName = "T管Y管"

                Case 13 '空気清浄ﾕﾆｯﾄ
                    A_SyuName = "空清ﾕﾆｯﾄ"

                Case 6, 7, 14 'スイッチ
                    A_SyuName = "ｽｲｯﾁ"

                Case 8 'ﾊﾟｲﾌﾟ継手
                    A_SyuName = "ﾊﾟｲﾌﾟ継手"
                    intTy = 1
                Case 9 'ｿﾌﾄﾃｰﾌﾟ
                    A_SyuName = "ｿﾌﾄﾃｰﾌﾟ"
                    intTy = 1

                Case 11 'ﾘﾝｸﾞﾌﾟﾚｰﾄ
                    A_SyuName = "ﾘﾝｸﾞﾌﾟﾚｰﾄ"
                    intTy = 1
                Case 12
                    A_SyuName = "点検口"
                    intTy = 1
                Case 17 'ﾀﾞｸﾄｱﾀﾞﾌﾟﾀ
                    A_SyuName = "ﾀﾞｸﾄｱﾀﾞﾌﾟﾀ"
                    intTy = 1
                Case 18 '遮蔽板
                    A_SyuName = "遮蔽板"
                    intTy = 1
                Case 19 '吊金具
                    A_SyuName = "吊金具"
                    intTy = 1
                Case 20 '化粧ﾊﾟﾈﾙ
                    A_SyuName = "化粧ﾊﾟﾈﾙ"
                    intTy = 1
                Case 21 'SAｷｬｯﾌﾟ
                    A_SyuName = "SAｷｬｯﾌﾟ"
                    intTy = 1
                Case 22 'ﾀﾞｸﾄｶﾊﾞｰ
                    A_SyuName = "ﾀﾞｸﾄｶﾊﾞｰ"
                    intTy = 1
                Case 23 '浴室用ﾜｲﾔｰﾄﾞﾘﾓｺﾝ
                    A_SyuName = "浴室用ﾜｲﾔｰﾄﾞﾘﾓｺﾝ"
                    intTy = 1
                ' Unlisted kinds are excluded from the grid as well.
                Case Else
                    intTy = 1
            End Select

            If intTy = 0 Then
                ' Rooms below 1000 add nothing here; for them only the syu 0 case raises the
                ' number. For a first row in room 1000 with syu 0, the number goes 0 to 1 in the
                ' Select and then to 2 here.
                If CIntSafty(gdbRD("RoomID").ToString) < 1000 Then
                Else
                    If RoomIDNext <> CIntSafty(gdbRD("RoomID").ToString) Then
                        MaxKikiType += 1
                    End If
                End If

                ' Updated only for displayed rows, so skipped kinds never count as a room change.
                RoomIDNext = CIntSafty(gdbRD("RoomID").ToString)

                ' Each row is inserted just above the last row, keeping the blank row from the
                ' clearing step at the bottom; columns are RoomID, group number, kind name and
                ' HinbanB.
                flexTarget.AddItem(
                    gdbRD("RoomID") & vbTab &
                    MaxKikiType & vbTab &
                    A_SyuName & vbTab &
                    gdbRD("HinbanB"), flexTarget.Rows.Count - 1)
            End If
            '次レコードへ
        End While

        'レコードセットのクローズ
        gdbRD.Close()

        ' The trailing blank row is dropped only when some group number was assigned; otherwise it
        ' stays in the grid.
        If MaxKikiType > 0 Then
            flexTarget.Rows.Count = flexTarget.Rows.Count - 1
        End If

    End Sub

    ''' <summary>ラベル枠の幅取得</summary>
    Public Function GetLabelBoxWidth(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        '回路名の１行は１０，２行は１５，３行は２０であらわす
        '１行の場合１０．２行の場合２０．３行の場合は３０（mm)の幅を返す
        Dim i As Short
        Dim strMojiretus() As String
        Dim maxLength As Integer
        '
        ReDim strMojiretus(-1)
        'OPTION BASE 0
        Dim MojiCount As Short
        ' The code treats MojiCount - 1 as the number of lines, so the loop below covers indexes 0
        ' to MojiCount - 2.
        MojiCount = SplitStringByDelimiter(strStrings, strMojiretus, vbLf)
        maxLength = 0
        For i = 0 To MojiCount - 2
            '改行文字以降を比較
            maxLength = MaxLong(maxLength, LenMbcs(strMojiretus(i)))
        Next i
        ' Width is half the longest line length times the character height plus 4, then scaled:
        ' length 10 and height 5 give 29, which m2b turns into 114. A fractional sum is rounded to
        ' Integer when passed to m2b.
        GetLabelBoxWidth = m2b(maxLength / 2 * lngHeight + 4)
    End Function

    ''' <summary>ラベル枠の高さ取得</summary>
    Public Function GetLabelBoxHeight(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        '回路名の１行は１０，２行は１５，３行は２０であらわす
        '１行の場合１０．２行の場合２０．３行の場合は３０（mm)の高さを返す
        Dim strMojiretus() As String
        ReDim strMojiretus(-1)
        Dim MojiCount As Short
        MojiCount = SplitStringByDelimiter(strStrings, strMojiretus, vbLf)
        ' Each line takes its height plus 2, with 2 more for the frame: three lines (MojiCount 4)
        ' at height 5 give 23, which m2b turns into 91.
        GetLabelBoxHeight = m2b(CInt((MojiCount - 1) * (lngHeight + 2) + 2))
    End Function

    ''' <summary>文字列の幅取得</summary>
    Public Function GetTextWidth(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        Dim i As Short
        Dim strMojiretus() As String
        Dim maxLength As Integer

        ReDim strMojiretus(-1)
        Dim MojiCount As Short
        MojiCount = SplitStringByDelimiter(strStrings, strMojiretus, vbLf)
        maxLength = 0
        ' Same line range as GetLabelBoxWidth, with MojiCount - 1 taken as the line count.
        For i = 0 To MojiCount - 2
            '改行文字以降を比較
            maxLength = MaxLong(maxLength, LenMbcs(strMojiretus(i)))

        Next
        ' Like the label width but without the 4-unit margin: length 10 at height 5 gives 25,
        ' which m2b turns into 98.
        GetTextWidth = m2b(maxLength / 2 * lngHeight)
    End Function

    ''' <summary>文字列の高さ取得</summary>
    Public Function GetTextHeight(ByRef strStrings As String, ByRef lngHeight As Integer) As Integer
        '回路名の１行は１０，２行は１５，３行は２０であらわす
        '１行の場合１０．２行の場合２０．３行の場合は３０（mm)の高さを返す
        Dim strMojiretus() As String
        ReDim strMojiretus(-1)
        Dim MojiCount As Short
        MojiCount = SplitStringByDelimiter(strStrings, strMojiretus, vbLf)
        ' Plain lines times height with no spacing: two lines at height 5 give 10, which m2b turns
        ' into 39.
        GetTextHeight = m2b(CInt((MojiCount - 1) * lngHeight))
    End Function

    ''' <summary>昇温チャンバー：長さ</summary>
    Public Function GetChamberSize2(ByVal strHinban As String, ByVal intPos As Short) As Single
        Dim cmm As OleDb.OleDbCommand
        Dim dbRD As OleDb.OleDbDataReader
        Dim wkstr As String = ""

        ' Stays 0 when no tbl_Dev row matches the part number.
        GetChamberSize2 = 0

        cmm = New OleDb.OleDbCommand
        cmm.Connection = gcnMstDatabase
        cmm.CommandText = "select * from tbl_Dev WHERE Hinban=? Order by Hinban"
        ' A Nothing part number is sent as an empty string; OLE DB binds the ? placeholder by
        ' position, so the parameter name has no effect.
        cmm.Parameters.AddWithValue("@Hinban", If(strHinban, ""))

        dbRD = cmm.ExecuteReader()

        While dbRD.Read()
            ' The column is chosen from intPos: 0 reads Duct1, 2 reads Duct3.
            wkstr = "Duct" & CStr((intPos + 1)) 'm
            GetChamberSize2 = CSngSafty(dbRD(wkstr).ToString) 'm
            ' Only the first matching row is used.
            Exit While
        End While

        'レコードセットのクローズ
        dbRD.Close()
    End Function

End Module
