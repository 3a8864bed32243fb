' Builds the selection handles for three kinds of Zukei shape, draws a label box at the end of a
' leader line, and tests whether a click lies on a line segment. The handle routines and
' DrawLabelBox all read shared fields: lngValue1/lngValue2 are the anchor or centre,
' lngValue3/lngValue4 the leader end, lngValue5 to lngValue7 sizes, and sngValue9 and Scale_S
' multipliers. Sizes are scaled in place on those fields, used, then copied back from locals, so
' the fields hold unscaled values again when each call returns. A zero sngValue9 is written back
' as 1 and stays that way. Handles are SizeHandle objects appended to the caller's Collection,
' each tagged with a strType and a cursor number.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math

Partial Friend Class Zukei

    ''' <summary>
    ''' Adds eight Fixed handles on the outline of a square of side lngValue5 centred on (lngValue1,
    ''' lngValue2): the four corners and the four edge midpoints.
    ''' </summary>
    Private Sub GetSizeHandlesTYKan(ByRef colHandles As Collection)
        Dim objNewHandle As SizeHandle

        ' The unscaled size is kept so the field can be restored at the end; other code reads
        ' lngValue5 as the unscaled value.
        Dim lngTempValue5 As Integer
        lngTempValue5 = lngValue5

        ' A zero factor would collapse every size to 0, so it is treated as 1, and the field
        ' itself is changed.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        ' Scale_S only enlarges and is ignored at 1 or below. Example: lngValue5 = 40, sngValue9 =
        ' 1.5 and Scale_S = 2 give 60, then 120, so handles sit 60 units from the centre.
        lngValue5 = CInt(lngValue5 * sngValue9)

        If (Me.Scale_S > 1) Then
            lngValue5 = CInt(lngValue5 * Me.Scale_S)
        End If

        '*
        '* ● 外枠(Fixedタイプのみ)
        '*

        '下
        objNewHandle = New SizeHandle
        With objNewHandle
            ' Each handle offset is half the scaled size. With centre (100, 200) and half-size 60,
            ' this first handle lands at (40, 260).
            .lngX = lngValue1 - lngValue5 / 2
            .lngY = lngValue2 + lngValue5 / 2
            .strType = "Fixed"
            .intMousePointer = 0 'vbDefault
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        '左下
        objNewHandle = New SizeHandle
        With objNewHandle
            .lngX = lngValue1
            .lngY = lngValue2 + lngValue5 / 2
            .strType = "Fixed"
            .intMousePointer = 0 'vbDefault
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        '右
        objNewHandle = New SizeHandle
        With objNewHandle
            .lngX = lngValue1 + lngValue5 / 2
            .lngY = lngValue2 + lngValue5 / 2
            .strType = "Fixed"
            .intMousePointer = 0 'vbDefault
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        '右上
        objNewHandle = New SizeHandle
        With objNewHandle
            .lngX = lngValue1 + lngValue5 / 2
            .lngY = lngValue2
            .strType = "Fixed"
            .intMousePointer = 0 'vbDefault
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        '上
        objNewHandle = New SizeHandle
        With objNewHandle
            .lngX = lngValue1 + lngValue5 / 2
            .lngY = lngValue2 - lngValue5 / 2
            .strType = "Fixed"
            .intMousePointer = 0 'vbDefault
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        '左上
        objNewHandle = New SizeHandle
        With objNewHandle
            .lngX = lngValue1
            .lngY = lngValue2 - lngValue5 / 2
            .strType = "Fixed"
            .intMousePointer = 0 'vbDefault
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        '左
        objNewHandle = New SizeHandle
        With objNewHandle
            .lngX = lngValue1 - lngValue5 / 2
            .lngY = lngValue2 - lngValue5 / 2
            .strType = "Fixed"
            .intMousePointer = 0 'vbDefault
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        '左下
        objNewHandle = New SizeHandle
        With objNewHandle
            .lngX = lngValue1 - lngValue5 / 2
            .lngY = lngValue2
            .strType = "Fixed"
            .intMousePointer = 0 'vbDefault
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        ' Restores the unscaled size, which the scaling above overwrote on the shared field.
        lngValue5 = lngTempValue5
    End Sub


    ''' <summary>
    ''' Draws the leader line and the label box. If there is text, it fills the box white, redraws
    ''' the outline with a 2-pixel black pen, and writes each text row in the chosen colour and
    ''' style. Every GDI object it creates is deselected and deleted, and the previous text colour
    ''' is put back.
    ''' </summary>
    Private Sub DrawLabelBox(ByRef hdc As Integer)

        Dim udtPoint As basZumen.POINTAPI
        Dim hFont As Integer
        Dim oldFont As Integer

        Dim udtRect As basFanPlanning.RECT
        Dim lBrush As Integer
        Dim oBrush As Integer
        Dim hBrush As Integer

        Dim hPen As Integer
        Dim oldPen As Integer

        Dim strTextArray(-1) As String
        Dim shtTextRows As Short

        Dim shtBox As Short

        Dim shtRet As Short
        Dim lngColor As Integer

        'ラベル方向(1:右, -1:左)
        Dim lngDirection As Integer
        ' The box opens away from the anchor: it opens left when the leader end lies left of
        ' lngValue1, otherwise right, including when the two are equal.
        If lngValue3 < lngValue1 Then
            lngDirection = -1
        Else
            lngDirection = 1
        End If

        Dim lngBackup_lngValue3 As Integer
        Dim lngBackup_lngValue4 As Integer
        Dim lngBackup_lngValue5 As Integer
        Dim lngBackup_lngValue6 As Integer
        Dim lngBackup_lngValue7 As Integer

        ' lngValue5 to lngValue7 are scaled in place below, so all five are saved and copied back
        ' on both exit paths.
        lngBackup_lngValue3 = lngValue3
        lngBackup_lngValue4 = lngValue4
        lngBackup_lngValue5 = lngValue5
        lngBackup_lngValue6 = lngValue6
        lngBackup_lngValue7 = lngValue7


        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        ' lngValue5 is the box width, lngValue6 its height and lngValue7 the text size; all three
        ' take the same two factors as the handles.
        lngValue5 = CInt(lngValue5 * sngValue9)
        lngValue6 = CInt(lngValue6 * sngValue9)
        lngValue7 = CInt(lngValue7 * sngValue9)

        If (Me.Scale_S > 1) Then
            lngValue5 = CInt(lngValue5 * Me.Scale_S)
            lngValue6 = CInt(lngValue6 * Me.Scale_S)
            lngValue7 = CInt(lngValue7 * Me.Scale_S)
        End If

        '引出し線
        MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), udtPoint)
        ' This first outline uses whatever pen is already selected into hdc, so the shape shows
        ' even when there is no text.
        LineTo(hdc, m2tX(lngValue3), m2tY(lngValue4))

        ' The box starts m2b(10) past the leader end in lngDirection. Its top is m2b(10) above
        ' that point, it is lngValue5 wide and lngValue6 tall, and the path ends back on the
        ' leader end's level to close the near side.
        LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(10) * lngDirection), m2tY(lngValue4))
        LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(10) * lngDirection), m2tY(lngValue4) - m2tH(m2b(10)))
        LineTo(hdc, m2tX(lngValue3) + m2tW((m2b(10) + lngValue5) * lngDirection), m2tY(lngValue4) - m2tH(m2b(10)))
        LineTo(hdc, m2tX(lngValue3) + m2tW((m2b(10) + lngValue5) * lngDirection), m2tY(lngValue4) + m2tH(lngValue6 - m2b(10)))
        LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(10) * lngDirection), m2tY(lngValue4) + m2tH(lngValue6 - m2b(10)))
        LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(10) * lngDirection), m2tY(lngValue4))


        '文字列が設定されていないなら終了
        If strStrings = "" Then
            ' With no text the outline alone is the result; the saved fields are restored before
            ' leaving, as at the normal end.
            lngValue3 = lngBackup_lngValue3
            lngValue4 = lngBackup_lngValue4
            lngValue5 = lngBackup_lngValue5
            lngValue6 = lngBackup_lngValue6
            lngValue7 = lngBackup_lngValue7
            Exit Sub
        End If

        '背景色
        lBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.White))
        ' The brush is selected only so it can be deselected and deleted below; FillRect is given
        ' lBrush directly.
        oBrush = SelectObject(hdc, lBrush)

        If lngDirection = 1 Then
            ' The +1 on Left and Top keeps the white fill off the near and top border lines. Right
            ' and Bottom need no adjustment, since FillRect does not paint its right and bottom
            ' edges.
            udtRect.Left_Renamed = (m2tX(lngValue3) + m2tW(m2b(10) * lngDirection)) + 1
            udtRect.Right_Renamed = (m2tX(lngValue3) + m2tW((m2b(10) + lngValue5) * lngDirection))
            udtRect.Top = (m2tY(lngValue4) - m2tH(m2b(10))) + 1
            udtRect.Bottom = (m2tY(lngValue4) + m2tH(lngValue6 - m2b(10)))
        Else
            ' When the box opens left, the far edge becomes Left and the near edge Right, so the
            ' rectangle still has Left < Right.
            udtRect.Left_Renamed = (m2tX(lngValue3) + m2tW((m2b(10) + lngValue5) * lngDirection)) + 1
            udtRect.Right_Renamed = (m2tX(lngValue3) + m2tW(m2b(10) * lngDirection))
            udtRect.Top = (m2tY(lngValue4) - m2tH(m2b(10))) + 1
            udtRect.Bottom = (m2tY(lngValue4) + m2tH(lngValue6 - m2b(10)))
        End If

        ' The fill covers the first outline's interior, which is why the outline is drawn again
        ' afterwards.
        hBrush = FillRect(hdc, udtRect, lBrush)

        ' The original brush is reselected before deletion; GDI should not delete an object still
        ' selected into a device context.
        SelectObject(hdc, oBrush)
        DeleteObject(lBrush)

        '枠ボーダー
        hPen = CreatePen(0, 2, ColorTranslator.ToOle(Color.Black))
        ' Pen style 0 is a solid line in GDI. The 2-pixel width makes the bordered box heavier
        ' than the plain first pass.
        oldPen = SelectObject(hdc, hPen)

        '引出し線
        MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), udtPoint)
        ' Repeats the same path as the first pass so the border sits on top of the white fill.
        LineTo(hdc, m2tX(lngValue3), m2tY(lngValue4))

        LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(10) * lngDirection), m2tY(lngValue4))
        LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(10) * lngDirection), m2tY(lngValue4) - m2tH(m2b(10)))
        LineTo(hdc, m2tX(lngValue3) + m2tW((m2b(10) + lngValue5) * lngDirection), m2tY(lngValue4) - m2tH(m2b(10)))
        LineTo(hdc, m2tX(lngValue3) + m2tW((m2b(10) + lngValue5) * lngDirection), m2tY(lngValue4) + m2tH(lngValue6 - m2b(10)))
        LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(10) * lngDirection), m2tY(lngValue4) + m2tH(lngValue6 - m2b(10)))
        LineTo(hdc, m2tX(lngValue3) + m2tW(m2b(10) * lngDirection), m2tY(lngValue4))

        '後始末
        SelectObject(hdc, oldPen)
        ' Freed right after reselecting the old pen, so the text drawing below uses the original
        ' pen.
        DeleteObject(hPen)

        '文字色の設定
        Select Case strColorCodeName
            ' SetTextColor returns the previous colour, which lngColor keeps for the restore at
            ' the end. Unknown colour names fall back to black.
            Case "Red"
                lngColor = SetTextColor(hdc, ColorTranslator.ToOle(Color.Red))
            Case "Blue"
                lngColor = SetTextColor(hdc, ColorTranslator.ToOle(Color.Blue))
            Case "Magenta"
                lngColor = SetTextColor(hdc, ColorTranslator.ToOle(Color.Magenta))
            Case Else
                lngColor = SetTextColor(hdc, ColorTranslator.ToOle(Color.Black))
        End Select

        Dim lngWeight As Integer
        lngWeight = 400

        Dim blnItalic As Boolean
        blnItalic = False

        ' lngValue8 picks the style: 1 italic, 2 bold (weight 700), 3 bold italic, anything else
        ' normal (weight 400).
        Select Case lngValue8
            Case 1
                blnItalic = True
                lngWeight = 400
            Case 2
                blnItalic = False
                lngWeight = 700
            Case 3
                blnItalic = True
                lngWeight = 700
            Case Else
                blnItalic = False
                lngWeight = 400
        End Select

        ' Cell height is the converted text size times L_W.Ratio, and width is half of it. Charset
        ' 1 is GDI's default charset. CInt(True) gives -1, which CreateFont treats as italic
        ' because it is non-zero.
        hFont = CreateFont(m2b(lngValue7) * L_W.Ratio, (m2b(lngValue7) / 2) * L_W.Ratio, _
                           0, 0, lngWeight, _
                           CInt(blnItalic), 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
        oldFont = SelectObject(hdc, hFont)

        ' The return value is used as the row count for the loop below; strTextArray receives the
        ' pieces split on line feeds.
        shtTextRows = SplitStringByDelimiter(strStrings, strTextArray, vbLf) '行数
        ' The loop runs from 0 to shtTextRows - 2, so the last split piece is never drawn.
        For shtBox = 0 To shtTextRows - 2
            If lngDirection = 1 Then
                ' Text starts m2b(12) from the leader end, which is m2b(2) inside the box's near
                ' edge at m2b(10). Row r is drawn r times m2b(lngValue7 + 2) below a point m2b(2)
                ' under the box top.
                shtRet = TextOut(hdc, _
                         m2tX(lngValue3 + m2b(12)), _
                         m2tY(lngValue4 - m2b(10) + (shtBox * m2b(lngValue7 + 2)) + m2b(2)), _
                         strTextArray(shtBox), _
                         AnsiLenB(strTextArray(shtBox)) - 1)
            Else
                ' For a left-opening box the text starts at the far edge, lngValue3 - m2b(10) -
                ' lngValue5, again m2b(2) inside it.
                shtRet = TextOut(hdc, _
                         m2tX(lngValue3 - m2b(10) - lngValue5 + m2b(2)), _
                         m2tY(lngValue4 - m2b(10) + (shtBox * m2b(lngValue7 + 2)) + m2b(2)), _
                         strTextArray(shtBox), _
                         AnsiLenB(strTextArray(shtBox)) - 1)
            End If

        Next

        ' The font is deselected before deletion, as with the brush and pen.
        SelectObject(hdc, oldFont)
        DeleteObject(hFont)

        ' 元に戻す
        Call SetTextColor(hdc, lngColor)

        ' Puts back the unscaled sizes so the next draw or handle query starts from the stored
        ' values.
        lngValue3 = lngBackup_lngValue3
        lngValue4 = lngBackup_lngValue4
        lngValue5 = lngBackup_lngValue5
        lngValue6 = lngBackup_lngValue6
        lngValue7 = lngBackup_lngValue7
    End Sub

    ''' <summary>
    ''' Produces ten handles. Start and End mark the two ends of the leader line with a crosshair
    ''' cursor. Eight more sit around the box: the far edge's midpoint resizes width, its bottom-far
    ''' corner resizes both, and the bottom midpoint resizes height. The rest are Fixed.
    ''' </summary>
    Private Sub GetSizeHandlesLabelBox(ByRef colHandles As Collection)
        '引数 : colHandles = サイズハンドルの座標の集合を返す
        '説明 : 描画される図形に対して表示されるサイズハンドルの座標を返します。

        'ラベル方向(1:右, -1:左)
        Dim lngDirection As Integer
        If lngValue3 < lngValue1 Then
            lngDirection = -1
        Else
            lngDirection = 1
        End If

        Dim objNewHandle As SizeHandle

        Dim lngBackup_lngValue3 As Integer
        Dim lngBackup_lngValue4 As Integer
        Dim lngBackup_lngValue5 As Integer
        Dim lngBackup_lngValue6 As Integer
        Dim lngBackup_lngValue7 As Integer

        lngBackup_lngValue3 = lngValue3
        lngBackup_lngValue4 = lngValue4
        lngBackup_lngValue5 = lngValue5
        lngBackup_lngValue6 = lngValue6
        lngBackup_lngValue7 = lngValue7


        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        lngValue5 = CInt(lngValue5 * sngValue9)
        lngValue6 = CInt(lngValue6 * sngValue9)
        lngValue7 = CInt(lngValue7 * sngValue9)

        If (Me.Scale_S > 1) Then
            lngValue5 = CInt(lngValue5 * Me.Scale_S)
            lngValue6 = CInt(lngValue6 * Me.Scale_S)
            lngValue7 = CInt(lngValue7 * Me.Scale_S)
        End If

        '追加 (引出し線の終点用)
        objNewHandle = New SizeHandle
        ' Handle coordinates stay in the same units as lngValue1 to lngValue4; the m2t conversions
        ' used for drawing are not applied here.
        With objNewHandle
            .lngX = lngValue1
            .lngY = lngValue2
            .strType = "Start"
            .intMousePointer = 2 'vbCrosshair
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        objNewHandle = New SizeHandle
        With objNewHandle
            .lngX = lngValue3
            .lngY = lngValue4
            .strType = "End"
            .intMousePointer = 2 'vbCrosshair
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        '追加 (引出し線の中央用)
        objNewHandle = New SizeHandle
        With objNewHandle
            ' The box geometry repeats DrawLabelBox: near edge at lngValue3 + m2b(10) in
            ' lngDirection, and top at lngValue4 - m2b(10). These first three handles run along
            ' the top edge: near corner, middle, far corner.
            .lngX = lngValue3 + m2b(10) * lngDirection
            .lngY = lngValue4 - m2b(10)
            .strType = "Fixed"
            .intMousePointer = 0 'vbDefault
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        objNewHandle = New SizeHandle
        With objNewHandle
            .lngX = lngValue3 + (m2b(10) + lngValue5 / 2) * lngDirection
            .lngY = lngValue4 - m2b(10)
            .strType = "Fixed"
            .intMousePointer = 0 'vbDefault
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        objNewHandle = New SizeHandle
        With objNewHandle
            .lngX = lngValue3 + (m2b(10) + lngValue5) * lngDirection
            .lngY = lngValue4 - m2b(10)
            .strType = "Fixed"
            .intMousePointer = 0 'vbDefault
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        objNewHandle = New SizeHandle
        With objNewHandle
            ' Only the far side is resizable, so the near side stays attached to the leader line;
            ' this handle is halfway down the far edge.
            .lngX = lngValue3 + (m2b(10) + lngValue5) * lngDirection
            .lngY = lngValue4 - m2b(10) + lngValue6 / 2
            .strType = "Width"
            .intMousePointer = 9 'vbSizeWE
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        objNewHandle = New SizeHandle
        With objNewHandle
            ' Example: lngValue3 = 500, lngValue4 = 300, width 200, height 80 and direction 1 put
            ' this corner at (500 + m2b(10) + 200, 220 - m2b(10) + 80 + 80 - 80) minus nothing,
            ' that is y = 300 - m2b(10) + 80. Opening right, that corner is bottom-right, so
            ' cursor 8 is used; opening left, it is bottom-left, so cursor 6 is used.
            .lngX = lngValue3 + (m2b(10) + lngValue5) * lngDirection
            .lngY = lngValue4 - m2b(10) + lngValue6
            .strType = "WidthHeight"
            If lngDirection = 1 Then
                .intMousePointer = 8 'vbSizeNWSE
            Else
                .intMousePointer = 6 'vbSizeNESW
            End If
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        objNewHandle = New SizeHandle
        With objNewHandle
            ' Midpoint of the bottom edge, offset by half the scaled width.
            .lngX = lngValue3 + (m2b(10) + lngValue5 / 2) * lngDirection
            .lngY = lngValue4 - m2b(10) + lngValue6
            .strType = "Height"
            .intMousePointer = 7 'vbSizeNS
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        objNewHandle = New SizeHandle
        With objNewHandle
            .lngX = lngValue3 + m2b(10) * lngDirection
            .lngY = lngValue4 - m2b(10) + lngValue6
            .strType = "Fixed"
            .intMousePointer = 0 'vbDefault
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        objNewHandle = New SizeHandle
        With objNewHandle
            .lngX = lngValue3 + m2b(10) * lngDirection
            .lngY = lngValue4 - m2b(10) + lngValue6 / 2
            .strType = "Fixed"
            .intMousePointer = 0 'vbDefault
        End With
        colHandles.Add(objNewHandle)
        objNewHandle = Nothing

        ' Restores the fields scaled above, matching DrawLabelBox so both see the same unscaled
        ' state next time.
        lngValue3 = lngBackup_lngValue3
        lngValue4 = lngBackup_lngValue4
        lngValue5 = lngBackup_lngValue5
        lngValue6 = lngBackup_lngValue6
        lngValue7 = lngBackup_lngValue7
    End Sub

    ''' <summary>
    ''' Adds four Fixed handles at the corners of a square of side lngValue5 centred on (lngValue1,
    ''' lngValue2). colHandles is passed ByVal, but the handles still reach the caller because
    ''' Collection is a reference type.
    ''' </summary>
    Private Sub GetSizeHandlesSymbolNano(ByVal colHandles As Collection)
        '引数 : colHandles = サイズハンドルの座標の集合を返す
        '説明 : 描画される図形に対して表示されるサイズハンドルの座標を返します。

        Dim udtBasePoints(3) As basZumen.POINTAPI

        Dim objNewHandle As SizeHandle

        Dim i As Integer

        '円のサイズの保存用
        Dim lngTempValue5 As Long
        lngTempValue5 = lngValue5

        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        lngValue5 = CInt(lngValue5 * sngValue9)


        If (Me.Scale_S > 1) Then
            lngValue5 = CInt(lngValue5 * Me.Scale_S)
        End If

        ' The offsets are built with y pointing up and are flipped in the next loop.
        udtBasePoints(0).X = (-lngValue5) / 2   'X座標1
        udtBasePoints(0).Y = lngValue5 / 2      'Y座標1
        udtBasePoints(1).X = lngValue5 / 2      'X座標2
        udtBasePoints(1).Y = lngValue5 / 2      'Y座標2
        udtBasePoints(2).X = lngValue5 / 2      'X座標3
        udtBasePoints(2).Y = (-lngValue5) / 2   'Y座標3
        udtBasePoints(3).X = (-lngValue5) / 2   'X座標4
        udtBasePoints(3).Y = (-lngValue5) / 2   'Y座標4

        For i = 0 To 3
            ' Subtracting the y offset turns point 0, at (-h, +h), into (x - h, y - h). The final
            ' order is therefore top-left, top-right, bottom-right, bottom-left when y grows
            ' downward.
            udtBasePoints(i).X = lngValue1 + udtBasePoints(i).X
            udtBasePoints(i).Y = lngValue2 - udtBasePoints(i).Y
        Next

        ' All four corners are Fixed with the default cursor, so this shape offers no resize
        ' handle.
        For i = 0 To 3

            '追加 (形状の変更用)
            objNewHandle = New SizeHandle
            With objNewHandle
                .lngX = udtBasePoints(i).X
                .lngY = udtBasePoints(i).Y
                .strType = "Fixed"
                .intMousePointer = 0 'vbDefault
            End With
            colHandles.Add(objNewHandle)
            objNewHandle = Nothing

        Next

        'もとのサイズに戻す
        lngValue5 = CInt(lngTempValue5)
    End Sub


    '================================================
    '機能      : クリック位置判定(Line)
    '返り値    : True  ... 図形をクリックした
    '            False ... 図形をクリックしてない
    '機能説明  : 図形をクリックしたか判定する
    '            線分の図形(Line)を判定する
    '引数      : LngClickX --- クリックした座標(X座標)
    '          : LngClickY --- クリックした座標(Y座標)
    '================================================
    Private Function HitTestLine(ByRef lngClickX As Integer, _
                                 ByRef lngClickY As Integer) As Boolean


        ' Tests the click against the segment from (lngValue1, lngValue2) to (lngValue3,
        ' lngValue4).
        HitTestLine = HitTestLineSub(lngClickX, lngClickY, lngValue1, lngValue2, _
                                     lngValue3, lngValue4)

    End Function

    ''' <summary>
    ''' Returns True when the click lies within 3 (after scaling by L_W.Ratio) of the infinite line
    ''' through the two points, and also inside their bounding box widened by 3 on each side. None
    ''' of the ByRef arguments is changed.
    ''' </summary>
    Private Function HitTestLineSub(ByRef lngClickX As Integer, _
                                    ByRef lngClickY As Integer, _
                                    ByRef lngStartX As Integer, _
                                    ByRef lngStartY As Integer, _
                                    ByRef lngEndX As Integer, _
                                    ByRef lngEndY As Integer) As Boolean

        Dim lngScope As Integer
        Dim lngMinX As Integer
        Dim lngMinY As Integer
        Dim lngMaxX As Integer
        Dim lngMaxY As Integer

        'クリック位置が線分上にあるとは・・・
        '線分の開始座標と終了座標をつかんで
        '直線とクリック座標を計算してその距離が
        '0(自分で定義した正確さの範囲内)なら線分上なんだようね

        '★まず線分内のx,y座標の存在する範囲を求めよう

        '余裕のちょっとwidthの範囲内であることをチェック(マウス誤差をみる)

        lngScope = 3  '自分でこの判定される範囲を指定する

        ' The cheap box test rejects most clicks before any square roots are taken. Because the
        ' margin is 3 on every side, clicks slightly past either end still pass this test.
        lngMinX = MinLong(lngStartX, lngEndX) - lngScope
        lngMinY = MinLong(lngStartY, lngEndY) - lngScope

        lngMaxX = MaxLong(lngStartX, lngEndX) + lngScope
        lngMaxY = MaxLong(lngStartY, lngEndY) + lngScope

        If lngMinX <= lngClickX And lngClickX <= lngMaxX And lngMinY <= lngClickY And lngClickY <= lngMaxY Then
            '一応範囲内にある
        Else
            '範囲外なら計算せずに外とする
            HitTestLineSub = False
            Exit Function
        End If

        '直線とクリック座標の距離を計算

        '求め方(X-X1)/(X2-X1)=(Y-Y1)/(Y2-Y1)ってのがあって
        '基本的にこれを使うのね(X1,Y1)(X2,Y2)がスタート終了座標
        'この式から Ax + By + C = 0 なる式になおして 
        'Length  = |A * ClickX + B * ClickY + C | / Sqrt(A^2 + B^2) 

        Dim lngA As Integer
        Dim lngB As Integer
        Dim lngC As Integer
        Dim lngLength As Integer

        ' A and B are the normal of the line and C makes A*x + B*y + C equal 0 at the start point.
        ' Example: (0,0) to (10,0) gives A = 0, B = -10, C = 0.
        lngA = lngEndY - lngStartY
        lngB = lngStartX - lngEndX
        lngC = -(lngStartY * lngB + lngStartX * lngA)


        ' Identical endpoints give A = B = 0, which would divide by zero, so the plain distance to
        ' the start point is used instead.
        If Sqrt(lngA ^ 2 + lngB ^ 2) = 0 Then
            '始点と終点が同じ値
            '二点の距離
            lngLength = Math.Sqrt((lngClickX - lngStartX) ^ 2 + (lngClickY - lngStartY) ^ 2)
        Else
            ' Continuing the example, a click at (5, 2) gives |-20| / 10 = 2. Assigning the result
            ' to an Integer rounds it to a whole number.
            lngLength = Math.Abs(lngA * lngClickX + lngB * lngClickY + lngC) / Math.Sqrt(lngA ^ 2 + lngB ^ 2)
        End If

        ' The rounded distance is scaled by L_W.Ratio before comparison. With Ratio 1, the
        ' distance of 2 above hits; with Ratio 2, it becomes 4 and misses.
        If lngLength * L_W.Ratio <= 3 Then
            '範囲内である
            HitTestLineSub = True
        Else
            '範囲外(判定されたい範囲)
            HitTestLineSub = False
        End If

    End Function

End Class
