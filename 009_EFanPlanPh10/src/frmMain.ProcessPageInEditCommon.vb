' Prepares the page canvas for the drawing being edited and places that drawing's image on it as a
' figure. ProcessPageInEditCommon blanks the leadMain entry for the drawing. Unless mcolZukeis
' already holds a type-4 figure, it then loads the image file through leadSub, scales it into the
' layout's first area and appends it to mcolZukeis.
Option Strict Off
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '     /* ============================================================= */
    '	 /* Module Name   : frmMAIN.frm                                   */
    '	 /* Module Outline: 送風機企画書印刷（個別印刷）                      */
    '	 /* ============================================================= */

#Region "現在の編集中の１ページを印刷用制作図枠ｵﾌﾞｼﾞｪｸﾄにLOADする（共通）"
    ''' <summary>
    ''' 現在の編集中の１ページを印刷用制作図枠ｵﾌﾞｼﾞｪｸﾄにLOADする（共通）
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' 備考:最初に１ページﾚｲｱｳﾄ定義体を制作してから必要なオブジェクトを配置し内容を設定する。
    ''' </remarks>
    Public Function ProcessPageInEditCommon() As Boolean

        Dim pIdx As Short

        ' ZumenID is 1-based; leadMain and the flexZumen columns are indexed from 0.
        pIdx = L_W.ZumenID - 1 '// (0start)

        With leadMain(pIdx)
            ' Blank 1654×1169 24-bit canvas at 100 dpi, filled white, so any earlier content is
            ' cleared.
            .CreateBitmap(1654, 1169, 24)
            .BitmapXRes = 100
            .BitmapYRes = 100
            .Fill(RGB(255, 255, 255))
            .SetDstClipRect(.DstLeft, .DstTop, .DstWidth, .DstHeight)
        End With

        '//1)２個目の時は書き込みの必要はない
        Dim bHaichi As Boolean = False
        ' Only one type-4 figure may exist, so a repeat call does not add a second image.
        For Each Ｚ As Zukei In mcolZukeis
            If Ｚ.intType = 4 Then
                bHaichi = True
                Exit For
            End If
        Next

        If bHaichi = False Then
            '//2)建屋⇒用途構成図を紐付ける
            leadSub.Load(gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & flexZumen(1, pIdx).Value, 24, 1, 1)

            Dim lngWidthSub As Double
            Dim lngHeightSub As Double
            lngWidthSub = leadSub.BitmapWidth
            lngHeightSub = leadSub.BitmapHeight

            '1)を記入する範囲　基本
            Dim lngTop As Integer
            Dim lngLeft As Integer
            Dim lngWide As Integer
            Dim lngHeight As Integer
            lngTop = LayIni.CenterTop1
            lngLeft = LayIni.CenterLeft1
            lngWide = LayIni.Wide1
            lngHeight = LayIni.Heihgt1

            Dim lngRate As Double
            ' The smaller ratio wins, so the image keeps its aspect ratio and fits 90% of the
            ' area. Example: with Wide1 1000, Heihgt1 500 and a 2000×500 image, 0.45 < 0.9, so the
            ' width governs.
            If (lngWide * 0.9 / lngWidthSub) < lngHeight * 0.9 / lngHeightSub Then
                lngRate = m2b(lngWide * 0.9) / lngWidthSub
            Else
                lngRate = m2b(lngHeight * 0.9) / lngHeightSub
            End If

            Dim Z As New Zukei
            Z.intType = 4
            ' The scaled image is centred on CenterLeft1/CenterTop1 by subtracting half its size.
            Z.lngValue1 = m2tX(m2b(lngLeft) - lngWidthSub * lngRate / 2)
            Z.lngValue2 = m2tY(m2b(lngTop) - lngHeightSub * lngRate / 2)
            Z.lngValue5 = m2tW(lngWidthSub * lngRate)
            Z.lngValue6 = m2tH(lngHeightSub * lngRate)

            ' The path is stored as the figure's text so it can be told apart within the
            ' collection.
            Z.strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & flexZumen(1, pIdx).Value   '名前をつけないとコレクション中で区別できない
            Z.leadLoad = leadSub

            'コレクションにZを追加
            mcolZukeis.Add(Z)
        End If

        ' The function returns True whenever it completes.
        ProcessPageInEditCommon = True

    End Function
#End Region

End Class
