''' <summary>
''' Turns the planning scale shown on the main form into drawing-scale globals, and snaps a line's
''' second endpoint to a horizontal, vertical or 45-degree direction from its first. SetDuctPenSize
''' is the only code here that fills gintDuctPenSize100, gsngZumenZoom and gsngZumenRatio, and it
''' also applies the zoom to ZumenArea, so it must run before anything reads them. SetLinePos_Hosei
''' never changes the first point.
''' </summary>
Module basZumen
    Public gintDuctPenSize100 As Integer
    Public gsngZumenZoom As Single
    Public gsngZumenRatio As Single

    '---------------------------------------------------------------
    ' タイトル: ダクト貫通径のセット
    ' 機能　　: ダクト貫通径をセットする
    '---------------------------------------------------------------
    Public Sub SetDuctPenSize()
        '********** Code Start **********
        Const ZUMEN_SCALE = 100 '若干の誤差を考慮した値

        ' The quotient goes into an Integer, so it is rounded: a scale of 50 gives 2, while 300
        ' gives 0.333 and so 0.
        gintDuctPenSize100 = CDblSafty(ZUMEN_SCALE) / CDblSafty(frmMain.lblScalePlanning.Text)
        gsngZumenZoom = CDblSafty(frmMain.lblScalePlanning.Text)
        ZumenArea.Zoom = gsngZumenZoom
        gsngZumenRatio = 1
        '********** Code End   **********
    End Sub

    '********** ↓↓↓ ADD,2013/03/20 *****↓↓↓***********************************
    '2013/03/20 機器重なり有りの場合、制気口とダクトの始終点がずれているため、ダクト始終点を補正する
    '---------------------------------------------------------------
    ' タイトル: 線の両端点を補正
    '---------------------------------------------------------------
    Private Sub SetLinePos_Hosei(ByVal lngValue1 As Integer, ByVal lngValue2 As Integer, ByRef lngValue3 As Integer, ByRef lngValue4 As Integer, ByRef intChgX As Short, ByRef intChgY As Short)
        '********** Code Start **********
        Dim xa As Integer 'I:基準頂点のx座標
        Dim ya As Integer 'I:基準頂点のy座標
        Dim xb As Integer 'I:補正する頂点のx座標
        Dim yb As Integer 'I:補正する頂点のy座標
        Dim dblTan As Double
        Dim dblDeg As Double

        xa = lngValue1 'I:基準頂点のx座標
        xb = lngValue3 'I:補正する頂点のx座標
        ya = lngValue2 'I:基準頂点のy座標
        yb = lngValue4 'I:補正する頂点のy座標

        '基準点と補正点の差をアークタンジェントに求める
        dblTan = System.Math.Atan2(yb - ya, xb - xa)
        '角度に変換する
        dblDeg = dblTan * 180 / Math.PI

        ' Atan2 gives -180 to 180 degrees, so these bands cover the whole circle: the bands near
        ' the x axis flatten the line, those near the y axis make it vertical, and the rest force
        ' a 45-degree slope. For a=(0,0) and b=(10,8) the angle is about 38.7°, so y2 becomes 10
        ' and intChgY becomes 2.
        If dblDeg >= -30 And dblDeg <= 30 Then 'X>Y
            '-30度から30度以内
            lngValue4 = lngValue2 'y2=y1
            ' intChgY is 1 when y was copied and 2 when y was set from the x distance; the flag
            ' not written keeps the caller's value.
            intChgY = 1
        ElseIf dblDeg > 30 And dblDeg < 60 Then 'X<Y
            '30度超60度未満
            lngValue4 = ya + Math.Abs(xb - xa) 'y2=y1+(x2-x1)
            intChgY = 2
        ElseIf dblDeg >= 60 And dblDeg <= 120 Then 'X<Y
            '60度以上120度以下
            lngValue3 = lngValue1 'x2=x1
            intChgX = 1
        ElseIf dblDeg > 120 And dblDeg < 150 Then 'X>Y
            '120度超150度未満
            lngValue4 = ya + Math.Abs(xb - xa) 'y2=y1+(x1-x2)
            intChgY = 2
        ElseIf dblDeg >= 150 And dblDeg <= 180 Then 'X>Y
            '150度以上180度以内
            lngValue4 = lngValue2 'y2=y1
            intChgY = 1
        ElseIf dblDeg >= -180 And dblDeg <= -150 Then 'X>Y
            '-180度以上-150度以下
            lngValue4 = lngValue2 'y2=y1
            intChgY = 1
        ElseIf dblDeg > -150 And dblDeg < -120 Then 'X>Y
            '-150度超-120度未満
            lngValue4 = ya - Math.Abs(xb - xa) 'y2=y1-(x1-x2)
            intChgY = 2
        ElseIf dblDeg >= -120 And dblDeg <= -60 Then 'X<Y
            '-120度以上-60度以内
            lngValue3 = lngValue1 'x2=x1
            intChgX = 1
        ElseIf dblDeg > -60 And dblDeg < -30 Then 'X<Y
            '-60度超-30度未満
            lngValue4 = ya - Math.Abs(xb - xa) 'y2=y1-(x2-x1)
            intChgY = 2
        Else
            '上記以外（警告）
            Debug.Print(CStr(dblDeg))
        End If
        '********** Code End   **********
    End Sub
    '********** ↑↑↑ ADD,2013/03/20 *****↑↑↑***********************************
End Module
