' Draws line-type shapes, picture rectangles and text rectangles of a Zukei onto a GDI device
' context, and builds their size handles and hit tests. Every method reads its geometry from the
' shared fields lngValue1 to lngValue6, which hold either two or three points or an origin with a
' width and height, and passes it through m2tX, m2tY, m2tW and m2tH before calling GDI. In
' DrawLine, lngValue7 picks the kind of line, while in DrawTextRectangle it holds the font size.
' Each drawing branch selects its own pen, brush or font and puts the previous object back before
' deleting its own, so the caller's hdc keeps its original selection. DrawPictureRectangle can
' rewrite strStrings and lngValue6, and DrawTextRectangle turns a zero sngValue9 into 1, so
' handles and later draws use the values written back.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei

    ' 直線を描きます
    Private Sub DrawLine(ByRef hdc As Integer)
        ' api関数をつかうときの変数領域

        Dim pts(3) As POINTAPI
        Dim ang As Double
        Dim hPen As Integer, nHPen As Integer
        Dim hBrush As Integer, nHBrush As Integer
        ' Extra width that is added only to the white under-stroke of duct kinds 5 and 7, which
        ' makes the white band wider than the blue line on top.
        Dim omoteten As Integer

        Dim sml As Integer
        Dim henkei As Integer

        ' The device DPI divided by 96 is rounded to an Integer. For example, 96 DPI gives 1, 120
        ' DPI gives 1.25 and rounds to 1, and 144 DPI gives 1.5 and rounds to 2.
        Dim Scale_X As Integer = GetDeviceCaps(hdc, LOGPIXELSX) / 96

        ' Dispatches on the kind in lngValue7. Kinds 4 and 6, and any value not listed, draw
        ' nothing.
        Select Case lngValue7
            Case 1 'ＤＡＮパイプ
                ' When gintLineDraw_Mouse is 1, the line uses whatever pen the caller already
                ' selected. The matching restore below is skipped under the same test, so nHPen is
                ' never used unset.
                If gintLineDraw_Mouse = 1 Then
                Else
                    hPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                    nHPen = SelectObject(hdc, hPen)
                End If

                Call MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), pts(0))
                Call LineTo(hdc, m2tX(lngValue3), m2tY(lngValue4))

                If gintLineDraw_Mouse = 1 Then
                Else
                    ' The old pen must be selected back before DeleteObject, because GDI will not
                    ' delete an object that is still selected into a DC.
                    SelectObject(hdc, nHPen)
                    Call DeleteObject(hPen)
                End If

            Case 2 '細い矢印
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                nHBrush = SelectObject(hdc, hBrush)

                ' Adding 1.570796, about π/2, turns the line's direction a quarter turn so that
                ' the offsets below go sideways. For a line from (0,0) to (10,0), the four corners
                ' come out at (0,1.5), (0,-1.5), (10,-1.5) and (10,1.5), a band 3 model units
                ' wide.
                ang = Atn2((lngValue4 - lngValue2), (lngValue3 - lngValue1))

                ang = ang + 1.570796

                pts(0).X = m2tX(lngValue1 + 1.5 * Math.Cos(ang))
                pts(0).Y = m2tY(lngValue2 + 1.5 * Math.Sin(ang))

                pts(1).X = m2tX(lngValue1 + 1.5 * Math.Cos(ang + 3.141592)) '後の座標作成
                pts(1).Y = m2tY(lngValue2 + 1.5 * Math.Sin(ang + 3.141592))

                pts(2).X = m2tX(lngValue3 + 1.5 * Math.Cos(ang + 3.141592)) '後の座標作成
                pts(2).Y = m2tY(lngValue4 + 1.5 * Math.Sin(ang + 3.141592))

                pts(3).X = m2tX(lngValue3 + 1.5 * Math.Cos(ang))
                pts(3).Y = m2tY(lngValue4 + 1.5 * Math.Sin(ang))

                ' Filled with the black brush and outlined with whatever pen is currently selected
                ' in hdc.
                Call Polygon(hdc, pts(0), 4)

                SelectObject(hdc, nHBrush)
                Call DeleteObject(hBrush)

            Case 5, 7 'パス中ダクト(自動接続無しのも)

                ' Both values are Integers, so each product is rounded. For gintDuctPenSize100=20
                ' and Ratio=1, henkei is 10 and omoteten is 15-10=5.
                henkei = gintDuctPenSize100 * 0.5 * L_W.Ratio
                omoteten = henkei * 1.5 - henkei

                'ここから変換後の太さと変換後の入り隅丸の太さを設定
                Select Case lngValue7
                    Case 5, 14
                        '1マスの幅(ｍｍ)(入り角丸の太さ相当)に入り隅丸の変換後の太さを足し、二分割したもの
                        sml = 2.25 * (1 * Scale_X)
                        henkei = gintDuctPenSize100 * 1 * L_W.Ratio
                    Case 7, 16
                        '入り隅丸の変換後の太さに、1.5mm　を足し、二分割したもの
                        sml = 1.5 * (1.5 + 1.5 * Scale_X)
                        henkei = gintDuctPenSize100 * 1.5 * L_W.Ratio
                End Select

                henkei = henkei + omoteten
                ' Continuing the example, kind 5 gives henkei 20+5=25 and kind 7 gives 30+5=35,
                ' and each is scaled by gsngZumenRatio into the white pen width.
                sml = henkei * gsngZumenRatio
                hPen = CreatePen(0, sml, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
                nHPen = SelectObject(hdc, hPen)
                Dim lpTypes(3) As Byte

                ' The third point repeats the end point, so the three-entry PolyDraw below draws a
                ' single segment from start to end.
                pts(0).X = m2tX(lngValue1)
                pts(0).Y = m2tY(lngValue2)

                pts(1).X = m2tX(lngValue3)
                pts(1).Y = m2tY(lngValue4)

                pts(2).X = m2tX(lngValue3)
                pts(2).Y = m2tY(lngValue4)

                lpTypes(0) = PT_MOVETO
                lpTypes(1) = PT_LINETO
                lpTypes(2) = PT_LINETO

                PolyDraw(hdc, pts(0), lpTypes(0), 3)

                ' The white pen is released before the blue one is made, so only one pen of this
                ' branch is ever live at a time.
                SelectObject(hdc, nHPen)
                Call DeleteObject(hPen)

                'ここから外側の線の太さを設定
                Select Case lngValue7
                    Case 5, 14
                        '入り隅丸の大きさ(1マス)に0.5mm足し、二等分したもの
                        sml = 1.5 * (1 * Scale_X)
                        henkei = gintDuctPenSize100 * 1 * L_W.Ratio
                    Case 7, 16
                        '1マスの幅から0.5mm足し、二等分したもの
                        sml = 1.5 + 1.5 * Scale_X
                        henkei = gintDuctPenSize100 * 1.5 * L_W.Ratio
                End Select

                ' The second pass leaves out omoteten, so the blue line is narrower than the white
                ' one. With the numbers above, kind 5 draws 20 over 25, leaving a white edge of
                ' about 2.5 on each side before gsngZumenRatio.
                sml = henkei * gsngZumenRatio
                hPen = CreatePen(0, sml, RGB(0, 39, 180))
                nHPen = SelectObject(hdc, hPen)
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                nHBrush = SelectObject(hdc, hBrush)

                ' Redraws the same points and types with the blue pen on top of the white stroke.
                PolyDraw(hdc, pts(0), lpTypes(0), 3)
                SelectObject(hdc, nHBrush)
                Call DeleteObject(hBrush)

                SelectObject(hdc, nHPen)
                Call DeleteObject(hPen)

            Case 24
                'ここから外側の線の太さを設定
                '1マスの幅から0.5mm足し、二等分したもの
                sml = 1.5 * (1.5 + 1.5 * Scale_X)
                ' The width depends only on Scale_X and is rounded to an Integer. At Scale_X=1 it
                ' is 1.5*3=4.5, which rounds to 4, and at Scale_X=2 it is 6.75, which rounds to 7.
                hPen = CreatePen(0, sml, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
                nHPen = SelectObject(hdc, hPen)
                Dim lpTypes(3) As Byte

                pts(0).X = m2tX(lngValue1)
                pts(0).Y = m2tY(lngValue2)

                pts(1).X = m2tX(lngValue3)
                pts(1).Y = m2tY(lngValue4)

                pts(2).X = m2tX(lngValue3)
                pts(2).Y = m2tY(lngValue4)

                lpTypes(0) = PT_MOVETO
                lpTypes(1) = PT_LINETO
                lpTypes(2) = PT_LINETO

                PolyDraw(hdc, pts(0), lpTypes(0), 3)

                SelectObject(hdc, nHPen)
                Call DeleteObject(hPen)

                'ここから外側の線の太さを設定
                '1マスの大きさ(1マス)に0.5mm足し、二等分したもの
                sml = 1.5 + 1.5 * Scale_X
                ' The purple line on top is 1.5+1.5*Scale_X wide: 3 at Scale_X=1, and 4.5 rounded
                ' to 4 at Scale_X=2. It stays narrower than the white stroke beneath it.
                hPen = CreatePen(0, sml, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Purple))
                nHPen = SelectObject(hdc, hPen)
                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                nHBrush = SelectObject(hdc, hBrush)


                PolyDraw(hdc, pts(0), lpTypes(0), 3)
                SelectObject(hdc, nHBrush)
                Call DeleteObject(hBrush)

                SelectObject(hdc, nHPen)
                Call DeleteObject(hPen)

            Case 3 '矢印
                hPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                nHPen = SelectObject(hdc, hPen)

                Call MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), pts(0))
                Call LineTo(hdc, m2tX(lngValue3), m2tY(lngValue4))

                hBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                nHBrush = SelectObject(hdc, hBrush)

                ' The arrowhead is built at the end point, with its base 10 units back along the
                ' line and 5 units to each side. For a line from (0,0) to (20,0), the triangle is
                ' (10,5), (10,-5), (20,0) in model units.
                ang = Atn2(lngValue4 - lngValue2, lngValue3 - lngValue1)

                pts(0).X = m2tX(lngValue3 + 10 * Math.Cos(ang + 3.141592) + 5 * Math.Cos(ang + 1.570796))
                pts(0).Y = m2tY(lngValue4 + 10 * Math.Sin(ang + 3.141592) + 5 * Math.Sin(ang + 1.570796))
                pts(1).X = m2tX(lngValue3 + 10 * Math.Cos(ang + 3.141592) + 5 * Math.Cos(ang - 1.570796)) '後の座標作成
                pts(1).Y = m2tY(lngValue4 + 10 * Math.Sin(ang + 3.141592) + 5 * Math.Sin(ang - 1.570796))
                pts(2).X = m2tX(lngValue3)
                pts(2).Y = m2tY(lngValue4)

                ' The triangle is filled black and outlined with the same 1-pixel pen as the
                ' shaft, so both brush and pen are restored and deleted afterwards.
                Call Polygon(hdc, pts(0), 3)

                SelectObject(hdc, nHBrush)
                Call DeleteObject(hBrush)

                SelectObject(hdc, nHPen)
                Call DeleteObject(hPen)

            ' Nothing is drawn for these kinds.
            Case 4

            Case 6

        End Select
    End Sub

    'SizeHandle　オブジェクトの生成
    Private Sub GetSizeHandlesLine(ByRef colHandles As Collection)
        ' Adds two handles in a fixed order, Start at the first point and End at the second, both
        ' with pointer 2.
        Dim objWork As SizeHandle

        objWork = New SizeHandle
        objWork.lngX = lngValue1
        objWork.lngY = lngValue2
        objWork.strType = "Start"
        objWork.intMousePointer = 2
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue3
        objWork.lngY = lngValue4
        objWork.strType = "End"
        objWork.intMousePointer = 2
        'コレクションに追加
        colHandles.Add(objWork)
        objWork = Nothing
    End Sub


    '画像四角
    Private Sub DrawPictureRectangle(ByRef hdc As Integer)
        Dim hndBitMap As Integer
        Dim pts As POINTAPI
        Dim strPath As String
        Dim From_W_H As String
        Dim To_W_H As String

        ' An empty path leaves hndBitMap at 0, which sends control to the outline branch below.
        If strStrings = "" Then
            hndBitMap = 0
        Else


            ' Errors are suppressed so that a failed load can be caught through Err.Number instead
            ' of stopping the draw.
            On Error Resume Next
            leadLoad.Load(strStrings, 24, 1, 1)
            ' Only error 20010 from the first load triggers path resolution. Any other error goes
            ' straight on to read leadLoad.Bitmap.
            If Err.Number = 20010 Then
                strPath = strStrings
                ' The name is joined onto the work folder under KanriNo only when it is not blank
                ' and has no leading or trailing spaces. Otherwise strStrings keeps its original
                ' text until the Dir checks below.
                If Trim(strPath) <> "" And strPath = Trim(strPath) Then '半角ブランク以外でスカラーの場合
                    strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & strPath
                    ' If the joined path does not contain "\図面" (compared in upper case) and the
                    ' name carries a directory part, only the file name is kept under the KanriNo
                    ' folder.
                    If InStr(UCase(strStrings), "\図面") = 0 Then

                        If GetFilePath(strPath) <> "" Then '==の後ファイルパスがあれば
                            strPath = GetFileName(strPath) '末尾のファイル名を残す
                            strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & strPath
                        End If
                    End If
                End If
                ' The fallbacks are tried in order: the Pic subfolder, then strPictFolder, then
                ' strPictWebFolder. Each is tried only when Dir finds no file at the previous
                ' candidate.
                If Dir(strStrings) = "" Then
                    strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & "Pic\" & strPath
                End If

                If Dir(strStrings) = "" Then
                    strStrings = gIni.strPictFolder & "\" & strPath
                End If

                If Dir(strStrings) = "" Then
                    strStrings = gIni.strPictWebFolder & "\" & strPath
                End If
                ' The resolved path stays in strStrings, so later draws load it directly. This
                ' second load runs even if the last candidate was not found either.
                leadLoad.Load(strStrings, 24, 1, 1)
            End If
            hndBitMap = leadLoad.Bitmap

            On Error GoTo 0

        End If

        ' Without a bitmap, a closed outline is traced clockwise from the origin through the four
        ' corners given by width lngValue5 and height lngValue6.
        If hndBitMap = 0 Then     '画像がない場合は四角を書く

            Call MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), pts)
            Call LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2))
            Call LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2) + m2tH(lngValue6))
            Call LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2) + m2tH(lngValue6))
            Call LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2))

        Else
            'リサイズ

            From_W_H = Format(leadLoad.BitmapWidth / lngValue5, "0.00") '元のW/H
            To_W_H = Format(leadLoad.BitmapHeight / lngValue6, "0.00")

            ' When the image and box ratios differ at two decimals, the height is recalculated to
            ' match the image's aspect. For an 800x600 image in a 400x400 box, "2.00" differs from
            ' "1.50", so lngValue6 becomes 400/800*600=300. The change is kept in the field.
            If From_W_H <> To_W_H Then
                lngValue6 = lngValue5 / leadLoad.BitmapWidth * leadLoad.BitmapHeight
            End If
            'gIni.strWorkFolderのディレクトリが存在してもアクセス拒否されると
            'エラーになるので予防措置する 2011/08/16
            On Error Resume Next
            'JPGのサイズを変える
            leadLoad.Size(m2tW(lngValue5), m2tH(lngValue6), 0)
            '画像をコピー
            BitBlt(hdc, m2tX(lngValue1), m2tY(lngValue2), m2tW(lngValue5), m2tH(lngValue6), leadLoad.GetBitmapDC, 0, 0, SRCCOPY)
            ' The DC from GetBitmapDC is handed back after the copy, so the pair stays balanced on
            ' every draw.
            leadLoad.ReleaseBitmapDC()
            On Error GoTo 0
        End If

    End Sub
    ''' <summary>
    ''' Adds eight handles clockwise from the top-left. Corners can be dragged, with LeftTop and
    ''' RightBottom using pointer 8 and RightTop and LeftBottom using pointer 6, while the four edge
    ''' midpoints are Fixed with pointer 0. The halved values are rounded to Integers, so an origin
    ''' of 10 with width 25 puts the top midpoint at 22.
    ''' </summary>
    Private Sub GetSizeHandlesPictureRectangle(ByRef colHandles As Collection)
        Dim objWork As SizeHandle

        objWork = New SizeHandle
        objWork.lngX = lngValue1
        objWork.lngY = lngValue2
        objWork.strType = "LeftTop"
        objWork.intMousePointer = 8
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1 + lngValue5 / 2
        objWork.lngY = lngValue2
        objWork.strType = "Fixed"
        objWork.intMousePointer = 0
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1 + lngValue5
        objWork.lngY = lngValue2
        objWork.strType = "RightTop"
        objWork.intMousePointer = 6
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1 + lngValue5
        objWork.lngY = lngValue2 + lngValue6 / 2
        objWork.strType = "Fixed"
        objWork.intMousePointer = 0
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1 + lngValue5
        objWork.lngY = lngValue2 + lngValue6
        objWork.strType = "RightBottom"
        objWork.intMousePointer = 8
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1 + lngValue5 / 2
        objWork.lngY = lngValue2 + lngValue6
        objWork.strType = "Fixed"
        objWork.intMousePointer = 0
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1
        objWork.lngY = lngValue2 + lngValue6
        objWork.strType = "LeftBottom"
        objWork.intMousePointer = 6
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1
        objWork.lngY = lngValue2 + lngValue6 / 2
        objWork.strType = "Fixed"
        objWork.intMousePointer = 0
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

    End Sub

    ''' <summary>
    ''' Draws the lines of strStrings from the top-left point (lngValue1, lngValue2), using a
    ''' temporary font and text color and restoring hdc and lngValue7 afterwards.
    ''' </summary>
    Private Sub DrawTextRectangle(ByRef hdc As Integer)
        Dim hFont As Integer, nHFont As Integer

        Dim i As Short
        Dim row As Short
        Dim strWork() As String

        Dim lngValueSAVE As Integer

        ReDim strWork(-1)

        Dim lf_Bold As Integer
        Dim lf_Italic As Boolean
        Dim lngWeidht As Integer

        ' lngValue7 is scaled in place below and must return to its unscaled size, because later
        ' draws would otherwise compound the scaling.
        lngValueSAVE = lngValue7 'ロードした時、レリーズした時に　lngValue7 にデータ入っているのでSAVE

        ' A zero multiplier is changed to 1 permanently, so the size is never scaled down to 0.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        ' The size is multiplied by sngValue9 and, only when Scale_S is above 1, by Scale_S too.
        ' For example, size 10 with sngValue9=1.5 and Scale_S=2 becomes 30.
        lngValue7 = lngValue7 * sngValue9

        If Scale_S > 1 Then
            lngValue7 = lngValue7 * Scale_S
        End If

        Dim lngTextColor As Integer
        ' SetTextColor returns the color that was set before, so lngTextColor holds the caller's
        ' color, not the one chosen here.
        Select Case strColorCodeName
            Case "Red"
                lngTextColor = SetTextColor(hdc, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red))
            Case "Blue"
                lngTextColor = SetTextColor(hdc, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Blue))
            Case "Magenta"
                lngTextColor = SetTextColor(hdc, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Magenta))
            Case Else
                lngTextColor = SetTextColor(hdc, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        End Select

        Dim lngOldTextColor As Integer = lngTextColor

        lf_Bold = 400   'Fontstyle Regular　ノーマル　初期値
        lf_Italic = False
        ' lngValue8 picks the style: 1 is italic, 2 is bold, 3 is bold italic, and any other value
        ' is regular. A weight of 400 is normal and 700 is bold.
        Select Case lngValue8
            Case 1
                lf_Italic = True 'FontStyle Italicに変換
                lf_Bold = 400 'ノーマル
            Case 2
                lf_Italic = False
                lf_Bold = 700 'ボールド
            Case 3
                lf_Italic = True 'FontStyle Italicに変換
                lf_Bold = 700 'ボールド
            Case Else
                lf_Italic = False
                lf_Bold = 400 'ノーマル
        End Select

        lngWeidht = (m2b(lngValue7) * L_W.Ratio)

        ' The font height is m2b of the scaled size times Ratio, and its width is half of that,
        ' which gives narrow glyphs at a 2:1 ratio.
        hFont = CreateFont(lngWeidht, m2b(lngValue7) / 2 * L_W.Ratio, 0, 0, lf_Bold, lf_Italic, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
        nHFont = SelectObject(hdc, hFont)

        '改行有りの場合
        row = SplitStringByDelimiter(strStrings, strWork, vbLf)

        ' Each line is placed lower than the one before by i times m2b of the scaled size, added
        ' in model units before m2tY converts it.
        For i = 0 To row - 2
            Call TextOut(hdc, m2tX(lngValue1), m2tY(lngValue2 + (i * m2b(lngValue7))), strWork(i), AnsiLenB(strWork(i)) - 1)
        Next i

        SelectObject(hdc, nHFont)
        DeleteObject(hFont)

        ' Puts back the caller's text color, after the font has already been deselected and
        ' deleted.
        Call SetTextColor(hdc, lngOldTextColor)

        lngValue7 = lngValueSAVE 'Scale掛け前の値に戻す

    End Sub

    'SizeHandle　オブジェクトの生成
    Private Sub GetSizeHandlesTextRectangle(ByRef colHandles As Collection)
        ' Uses the same eight positions as the picture rectangle, but every handle is Fixed with
        ' pointer 0, so none of them resizes the text box.
        Dim objWork As SizeHandle

        objWork = New SizeHandle
        objWork.lngX = lngValue1
        objWork.lngY = lngValue2
        objWork.strType = "Fixed"
        objWork.intMousePointer = 0
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1 + lngValue5 / 2
        objWork.lngY = lngValue2
        objWork.strType = "Fixed"
        objWork.intMousePointer = 0
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1 + lngValue5
        objWork.lngY = lngValue2
        objWork.strType = "Fixed"
        objWork.intMousePointer = 0
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1 + lngValue5
        objWork.lngY = lngValue2 + lngValue6 / 2
        objWork.strType = "Fixed"
        objWork.intMousePointer = 0
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1 + lngValue5
        objWork.lngY = lngValue2 + lngValue6
        objWork.strType = "Fixed"
        objWork.intMousePointer = 0
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1 + lngValue5 / 2
        objWork.lngY = lngValue2 + lngValue6
        objWork.strType = "Fixed"
        objWork.intMousePointer = 0
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1
        objWork.lngY = lngValue2 + lngValue6
        objWork.strType = "Fixed"
        objWork.intMousePointer = 0
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing

        objWork = New SizeHandle
        objWork.lngX = lngValue1
        objWork.lngY = lngValue2 + lngValue6 / 2
        objWork.strType = "Fixed"
        objWork.intMousePointer = 0
        'コレクションに追加
        colHandles.Add(objWork)
        'コレクションに追加したときで、一つでもnew アラートが出る
        objWork = Nothing
    End Sub

    ''' <summary>
    ''' Tests the click against each of the three segments joining (lngValue1,lngValue2),
    ''' (lngValue3,lngValue4) and (lngValue5,lngValue6), and returns True at the first segment
    ''' HitTestLineSub reports as hit.
    ''' </summary>
    Private Function HitTestBezier(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean
        Dim blnReturn As Boolean

        blnReturn = HitTestLineSub(lngClickX, lngClickY, lngValue1, lngValue2, lngValue3, lngValue4) '小指が開始点
        If blnReturn = True Then
            HitTestBezier = True
            Exit Function
        End If

        blnReturn = HitTestLineSub(lngClickX, lngClickY, lngValue1, lngValue2, lngValue5, lngValue6) '小指が開始点
        If blnReturn = True Then
            HitTestBezier = True
            Exit Function
        End If

        blnReturn = HitTestLineSub(lngClickX, lngClickY, lngValue3, lngValue4, lngValue5, lngValue6) '小指が開始点
        If blnReturn = True Then
            HitTestBezier = True
            Exit Function
        End If

        Return False
    End Function

    ''' <summary>
    ''' Checks the same three point pairs in the same order as HitTestBezier, stopping at the first
    ''' hit and otherwise returning False.
    ''' </summary>
    Private Function HitTestBezier3(ByRef lngClickX As Integer, ByRef lngClickY As Integer) As Boolean
        Dim blnReturn As Boolean

        blnReturn = HitTestLineSub(lngClickX, lngClickY, lngValue1, lngValue2, lngValue3, lngValue4) '小指が開始点
        If blnReturn = True Then
            HitTestBezier3 = True
            Exit Function
        End If


        blnReturn = HitTestLineSub(lngClickX, lngClickY, lngValue1, lngValue2, lngValue5, lngValue6) '親指↓が開始点
        If blnReturn = True Then
            HitTestBezier3 = True
            Exit Function
        End If

        blnReturn = HitTestLineSub(lngClickX, lngClickY, lngValue3, lngValue4, lngValue5, lngValue6) '小指↓が開始点
        If blnReturn = True Then
            HitTestBezier3 = True
            Exit Function
        End If

        Return False
    End Function

End Class
