' Handles a mouse press on the drawing control of the selected tab and branches on the
' module-level mode in mintCurrentMode. In select mode it hit-tests the figures in mcolZukeis in a
' fixed type priority, marks the hit figure, rebuilds mcolSizeHandles and switches to
' DuctRangeChange. In that mode a press near a handle picks a resize mode, and a press inside a
' selected figure picks a move mode. Drawing modes record the press as a start point on the first
' click. In their second stage each left click appends a Dimention, Line3 or Arc3 figure chained
' from the previous end, until another press returns to select mode. Shared state is mcolZukeis,
' mcolSizeHandles, mlngStartX/Y, mlngBeforeX/Y, the group and sequence counters and gblnLineSw,
' and every mode change goes through ChangeMode.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module basZumen
  ''' <summary>
  ''' Button, Shift, X and Y are ByRef, so the reassignment of X and Y in the dimension branch is
  ''' visible to the caller. X and Y are control coordinates, and each branch converts them with
  ''' c2bX/c2bY before comparing or storing them.
  ''' </summary>
  Public Sub LEAD_MouseDown(ByRef Button As Short, ByRef Shift As Short, ByRef X As Integer, ByRef Y As Integer)
    Dim l_Zukei1 As Zukei
    Dim l_SizeHandle As SizeHandle
    Dim l_intCount As Short
    Dim l_intExistFLG As Boolean
    Dim l_axlead As AxTalsaZa.AxLEAD
    Dim l_intPageNo As Short
    Dim l_intType As Zukei.enumZukeiType
    Dim l_intDummy As Short
    Dim l_lngX As Integer
    Dim l_lngY As Integer
    Dim l_lngLeft As Integer
    Dim l_lngRight As Integer
    Dim l_lngTop As Integer
    Dim l_lngBottom As Integer
    Dim l_lngRangeStartX As Integer
    Dim l_lngRangeStartY As Integer
    Dim l_lngRangeEndX As Integer
    Dim l_lngRangeEndY As Integer
    Dim l_lngMoveX As Integer
    Dim l_lngMoveY As Integer

    ' The selected tab index also indexes leadMain, so every figure, bound check and repaint below
    ' works on the control of the visible page.
    l_intPageNo = frmMain2.TabControl.SelectedIndex
    l_axlead = frmMain2.leadMain(l_intPageNo)

    Select Case mintCurrentMode
      Case enumMode.SelectMode
        '***** 選択モード *****
        'フェーズの指定確認
        If L_W.PhaseNo < 4 Then
          Exit Sub
        End If
        ' A right press does nothing in select mode. In DuctRangeChange, the same button instead
        ' cancels back to select mode.
        If Button = 2 Then
          Exit Sub
        End If

        ' With an empty collection the scans below would find nothing anyway; exiting early also
        ' skips the conversions.
        If mcolZukeis.Count = 0 Then
          Exit Sub
        End If

        ' The press is converted once, and all four hit-test passes use the same converted point.
        l_lngX = c2bX(X)
        l_lngY = c2bY(Y)

        l_intExistFLG = False
        ' Pass one considers only Area figures. Scanning from the highest index down lets the most
        ' recently added figure win when several overlap.
        For l_intCount = mcolZukeis.Count To 1 Step -1
          l_Zukei1 = mcolZukeis.Item(l_intCount)
          If l_Zukei1.intType = Zukei.enumZukeiType.Area Then
            If l_Zukei1.HitTest(l_lngX, l_lngY) = True Then
              l_intExistFLG = True
              Exit For
            End If
          End If
          ' Clearing the variable at the end of each iteration means it is Nothing after a pass
          ' with no hit. A hit leaves by Exit For before this line, so the hit figure is kept for
          ' the code after the passes.
          l_Zukei1 = Nothing
        Next l_intCount

        '範囲線選択
        If l_intExistFLG = False Then
          ' Pass two runs only when no Area was hit and considers Water and ManholeAreaLine
          ' figures. An area therefore takes precedence over the lines drawn over it.
          For l_intCount = mcolZukeis.Count To 1 Step -1
            l_Zukei1 = mcolZukeis.Item(l_intCount)
            If l_Zukei1.intType = Zukei.enumZukeiType.Water Or l_Zukei1.intType = Zukei.enumZukeiType.ManholeAreaLine Then
              If l_Zukei1.HitTest(l_lngX, l_lngY) = True Then
                l_intExistFLG = True
                Exit For
              End If
            End If
            l_Zukei1 = Nothing
          Next l_intCount
        End If

        '範囲線以外選択
        If l_intExistFLG = False Then
          ' l_intDummy is set here but never read in this routine.
          l_intDummy = 0
          For l_intCount = mcolZukeis.Count To 1 Step -1
            l_Zukei1 = mcolZukeis.Item(l_intCount)
            ' Pass three covers every type not handled by the other passes. Pass four then tries
            ' Bezier figures last, so a curve is picked only when nothing else lies under the
            ' cursor.
            If l_Zukei1.intType <> Zukei.enumZukeiType.Bezier And l_Zukei1.intType <> Zukei.enumZukeiType.Area And l_Zukei1.intType <> Zukei.enumZukeiType.Water And l_Zukei1.intType <> Zukei.enumZukeiType.ManholeAreaLine Then
              If l_Zukei1.HitTest(l_lngX, l_lngY) = True Then
                l_intExistFLG = True
                Exit For
              End If
            End If
            l_Zukei1 = Nothing
          Next l_intCount
        End If

        If l_intExistFLG = False Then
          For l_intCount = mcolZukeis.Count To 1 Step -1
            l_Zukei1 = mcolZukeis.Item(l_intCount)
            If l_Zukei1.intType = Zukei.enumZukeiType.Bezier Then
              If l_Zukei1.HitTest(l_lngX, l_lngY) = True Then
                l_intExistFLG = True
                Exit For
              End If
            End If
            l_Zukei1 = Nothing
          Next l_intCount
        End If

        If l_intExistFLG = False Then
          Exit Sub
        End If
        ' When execution gets here, l_Zukei1 holds the figure found by whichever pass hit first.
        l_Zukei1.blnSelect = True

        'グループ番号あり
        If l_Zukei1.lngGroopNo > 0 Then
          ' The hit figure's group number becomes the module-wide current group. Zero and negative
          ' numbers are stored as 0, meaning no group.
          mlngGroopNo = l_Zukei1.lngGroopNo
        Else
          mlngGroopNo = 0
        End If

        ' Removing index 1 Count times empties the collection, because the limit is evaluated once
        ' before the loop. For example, with 4 handles, four calls to Remove(1) leave 0.
        ' GetSizeHandles then refills it for the hit figure.
        For l_intCount = 1 To mcolSizeHandles.Count
          mcolSizeHandles.Remove(1)
        Next l_intCount
        l_Zukei1.GetSizeHandles(mcolSizeHandles)
        l_Zukei1 = Nothing

        'グループ番号 あり
        If (mlngGroopNo > 0 And mlngGroopNo < 400) Or (mlngGroopNo >= 800) Then
          ' Every figure in the group is marked selected. The bounds are taken from its DuctTitle
          ' member; if the group has none, the four bounds stay at 0.
          For l_intCount = 1 To mcolZukeis.Count
            l_Zukei1 = mcolZukeis.Item(l_intCount)
            If l_Zukei1.lngGroopNo = mlngGroopNo Then
              l_Zukei1.blnSelect = True
              If l_Zukei1.intType = Zukei.enumZukeiType.DuctTitle Then
                l_lngLeft = l_Zukei1.lngValue1
                l_lngTop = l_Zukei1.lngValue2
                l_lngRight = l_Zukei1.lngValue5
                l_lngBottom = l_Zukei1.lngValue6
              End If
            End If
            l_Zukei1 = Nothing
          Next l_intCount

          'ダクト範囲線設定
          DuctLINE_Reset = 1

          ' The range mode is set to DuctLine here. The DuctRangeChange branch checks this value
          ' to decide which figure supplies the type for a handle drag.
          mcintRangeMode = enumRangeMode.DuctLine
          mcintRangeSW = enumRangeSWProcess.Disp

          ' A new lime DuctLine rectangle is built from the title's bounds. Because it is added at
          ' the end of mcolZukeis, the descending scans meet it first. Only group 8888 stamps the
          ' figure with the drawing ID and the group number.
          l_Zukei1 = New Zukei
          l_Zukei1.intType = Zukei.enumZukeiType.DuctLine
          l_Zukei1.lngValue1 = l_lngLeft
          l_Zukei1.lngValue2 = l_lngTop
          l_Zukei1.lngValue5 = l_lngRight
          l_Zukei1.lngValue6 = l_lngBottom
          l_Zukei1.lngValue3 = ColorTranslator.ToOle(Color.Lime)
          If mlngGroopNo = 8888 Then
            l_Zukei1.intZumenID = L_W.ZumenID
            l_Zukei1.lngGroopNo = 8888
          End If

          l_Zukei1.blnSelect = True
          mcolZukeis.Add(l_Zukei1)

          l_lngRangeStartX = l_Zukei1.lngValue1
          l_lngRangeStartY = l_Zukei1.lngValue2
          l_lngRangeEndX = l_Zukei1.lngValue5
          l_lngRangeEndY = l_Zukei1.lngValue6

          ' The handles are rebuilt from the new DuctLine, replacing the ones taken from the
          ' clicked figure. Handle drags then resize the duct outline.
          For l_intCount = 1 To mcolSizeHandles.Count
            mcolSizeHandles.Remove(1)
          Next l_intCount
          l_Zukei1.GetSizeHandles(mcolSizeHandles)

          l_Zukei1 = Nothing
        End If

        ' Every successful hit reaches this line, grouped or not, so the next press is interpreted
        ' as a handle or body drag of the current selection.
        ChangeMode(enumMode.DuctRangeChange)

        l_axlead.ForceRepaint()

      Case enumMode.DuctRangeChange
        '***** サイズ変更モード *****
        If Button = 2 Then
          ' A right press cancels the selection state and redraws so the handles disappear.
          ChangeMode(enumMode.SelectMode)
          l_axlead.ForceRepaint()
          Exit Sub
        End If

        ' Ratio and the two offsets are refreshed from the control's current source and
        ' destination geometry before any conversion. For example, DstWidth 2000 and SrcWidth 1000
        ' give Ratio 2; with DstLeft −300, OffsetX is 300 × 1000 / 2000 = 150.
        L_W.Ratio = l_axlead.DstWidth / l_axlead.SrcWidth
        L_W.OffsetX = -l_axlead.DstLeft * l_axlead.SrcWidth / l_axlead.DstWidth
        L_W.OffsetY = -l_axlead.DstTop * l_axlead.SrcWidth / l_axlead.DstWidth

        'ハンドル選択
        l_intExistFLG = False
        ' A handle is hit when its position, converted with m2tX/m2tY, lies within 3 units
        ' (Euclidean) of the press. For example, a handle at (10,10) and a press at (12,12) are
        ' 2.83 apart, so the handle counts as hit. On Exit For, l_SizeHandle keeps the handle that
        ' matched.
        For Each l_SizeHandle In mcolSizeHandles
          If Math.Sqrt((m2tX(l_SizeHandle.lngX) - X) ^ 2 + (m2tY(l_SizeHandle.lngY) - Y) ^ 2) <= 3 Then
            l_intExistFLG = True
            Exit For
          End If
        Next l_SizeHandle

        If l_intExistFLG = True Then
          ' In DuctLine range mode the first DuctLine in the collection supplies the type, even if
          ' the click was on another group member; otherwise the first selected figure does.
          For Each l_Zukei1 In mcolZukeis
            If mcintRangeMode = enumRangeMode.DuctLine Then
              If l_Zukei1.intType = Zukei.enumZukeiType.DuctLine Then
                l_intType = l_Zukei1.intType
                Exit For
              End If
            Else
              If l_Zukei1.blnSelect = True Then
                l_intType = l_Zukei1.intType
                Exit For
              End If
            End If
          Next l_Zukei1

          ' The press point and the reset "before" values are stored for the drag that follows.
          ' Every branch that starts a drag or a drawing sets these same four fields.
          mlngStartX = c2bX(X)
          mlngStartY = c2bY(Y)
          mlngBeforeX = -99999
          mlngBeforeY = -99999

          Select Case l_intType
            Case Zukei.enumZukeiType.DuctTitle,
                 Zukei.enumZukeiType.Ellipse,
                 Zukei.enumZukeiType.Rect,
                 Zukei.enumZukeiType.Start,
                 Zukei.enumZukeiType.[Exit],
                 Zukei.enumZukeiType.Column,
                 Zukei.enumZukeiType.DuctLine,
                 Zukei.enumZukeiType.PS
              ' Rectangle-like types accept all eight compass handles. A handle whose strType is
              ' not listed leaves the mode unchanged, but the routine still exits below.
              Select Case l_SizeHandle.strType
                Case "LeftTop"
                  ChangeMode(enumMode.RangeLeftTop)
                Case "Top"
                  ChangeMode(enumMode.RangeTop)
                Case "RightTop"
                  ChangeMode(enumMode.RangeRightTop)
                Case "Right"
                  ChangeMode(enumMode.RangeRight)
                Case "RightBottom"
                  ChangeMode(enumMode.RangeRightBottom)
                Case "Bottom"
                  ChangeMode(enumMode.RangeBottom)
                Case "LeftBottom"
                  ChangeMode(enumMode.RangeLeftBottom)
                Case "Left"
                  ChangeMode(enumMode.RangeLeft)
              End Select

            ' Thyssen, meter, Bezier and Area figures respond only to the four corner handles, so
            ' edge handles on these types start no resize.
            Case Zukei.enumZukeiType.ThyssenPolygon,
                 Zukei.enumZukeiType.ThyssenPolygonID
              Select Case l_SizeHandle.strType
                Case "LeftTop"
                  ChangeMode(enumMode.ThyssenLeftTop)
                Case "RightTop"
                  ChangeMode(enumMode.ThyssenRightTop)
                Case "RightBottom"
                  ChangeMode(enumMode.ThyssenRightBottom)
                Case "LeftBottom"
                  ChangeMode(enumMode.ThyssenLeftBottom)
              End Select

            Case Zukei.enumZukeiType.ThyssenMeter
              Select Case l_SizeHandle.strType
                Case "LeftTop"
                  ChangeMode(enumMode.ThyssenLeftTop)
                Case "RightTop"
                  ChangeMode(enumMode.ThyssenRightTop)
                Case "RightBottom"
                  ChangeMode(enumMode.ThyssenRightBottom)
                Case "LeftBottom"
                  ChangeMode(enumMode.ThyssenLeftBottom)
              End Select

            Case Zukei.enumZukeiType.MapMeter
              Select Case l_SizeHandle.strType
                Case "LeftTop"
                  ChangeMode(enumMode.ThyssenLeftTop)
                Case "RightTop"
                  ChangeMode(enumMode.ThyssenRightTop)
                Case "RightBottom"
                  ChangeMode(enumMode.ThyssenRightBottom)
                Case "LeftBottom"
                  ChangeMode(enumMode.ThyssenLeftBottom)
              End Select

            ' Water figures use named point handles rather than corners, and WaterKukan accepts
            ' only its two end points.
            Case Zukei.enumZukeiType.Water
              Select Case l_SizeHandle.strType
                Case "Start"
                  ChangeMode(enumMode.WaterStart)
                Case "End"
                  ChangeMode(enumMode.WaterEnd)
                Case "Width"
                  ChangeMode(enumMode.WaterWidth)
                Case "WidthHeight"
                  ChangeMode(enumMode.WaterWidthHeight)
                Case "Height"
                  ChangeMode(enumMode.WaterHeight)
              End Select

            Case Zukei.enumZukeiType.WaterKukan
              Select Case l_SizeHandle.strType
                Case "Start"
                  ChangeMode(enumMode.WaterKukanStart)
                Case "End"
                  ChangeMode(enumMode.WaterKukanEnd)
              End Select

            Case Zukei.enumZukeiType.Bezier, Zukei.enumZukeiType.Area
              Select Case l_SizeHandle.strType
                Case "LeftTop"
                  ChangeMode(enumMode.BezierLeftTop)
                Case "RightTop"
                  ChangeMode(enumMode.BezierRightTop)
                Case "RightBottom"
                  ChangeMode(enumMode.BezierRightBottom)
                Case "LeftBottom"
                  ChangeMode(enumMode.BezierLeftBottom)
              End Select

            ' Dimention, Line3 and Arc3 share the same handle scheme, Start, End and Control, and
            ' each maps to a mode of its own type.
            Case Zukei.enumZukeiType.Dimention
              Select Case l_SizeHandle.strType
                Case "Start"
                  ChangeMode(enumMode.DimentionStart)
                Case "End"
                  ChangeMode(enumMode.DimentionEnd)
                Case "Control"
                  ChangeMode(enumMode.DimentionControl)
              End Select

            Case Zukei.enumZukeiType.Line3
              Select Case l_SizeHandle.strType
                Case "Start"
                  ChangeMode(enumMode.Line3Start)
                Case "End"
                  ChangeMode(enumMode.Line3End)
                Case "Control"
                  ChangeMode(enumMode.Line3Control)
              End Select

            Case Zukei.enumZukeiType.Arc3
              Select Case l_SizeHandle.strType
                Case "Start"
                  ChangeMode(enumMode.Arc3Start)
                Case "End"
                  ChangeMode(enumMode.Arc3End)
                Case "Control"
                  ChangeMode(enumMode.Arc3Control)
              End Select

          End Select
          ' After a handle hit, the routine returns whether or not a mode was changed, so a handle
          ' press never falls through to the body-move test.
          Exit Sub
        End If

        '図形の内部を入れた場合
        l_lngX = c2bX(X)
        l_lngY = c2bY(Y)

        Dim l_intType1 As Zukei.enumZukeiType
        l_intType1 = New Zukei.enumZukeiType
        l_intExistFLG = False
        For Each l_Zukei1 In mcolZukeis
          If l_Zukei1.blnSelect = True Then
            If l_Zukei1.HitTest(l_lngX, l_lngY) = True Then
              ' For ManholeAreaLine and Area, a body hit counts only when the group is 500,
              ' 401–499, or not positive. Any other positive group is passed over and the scan
              ' continues; for example, an Area in group 250 is skipped. Every other type counts
              ' on any hit.
              If l_Zukei1.intType = Zukei.enumZukeiType.ManholeAreaLine Or l_Zukei1.intType = Zukei.enumZukeiType.Area Then
                If l_Zukei1.lngGroopNo = 500 Then
                  l_intExistFLG = True
                  l_intType = l_Zukei1.intType
                  Exit For
                ElseIf l_Zukei1.lngGroopNo > 400 And l_Zukei1.lngGroopNo < 500 Then
                  l_intExistFLG = True
                  l_intType = l_Zukei1.intType
                  Exit For
                Else
                  If l_Zukei1.lngGroopNo > 0 Then
                  Else
                    l_intExistFLG = True
                    l_intType = l_Zukei1.intType
                    Exit For
                  End If
                End If
              Else
                l_intExistFLG = True
                l_intType = l_Zukei1.intType
                Exit For
              End If
            End If
          End If
        Next l_Zukei1

        If l_intExistFLG = True Then
          ' The view geometry is refreshed again before the press point is stored as the move
          ' origin.
          L_W.Ratio = l_axlead.DstWidth / l_axlead.SrcWidth
          L_W.OffsetX = -l_axlead.DstLeft * l_axlead.SrcWidth / l_axlead.DstWidth
          L_W.OffsetY = -l_axlead.DstTop * l_axlead.SrcWidth / l_axlead.DstWidth

          mlngStartX = c2bX(X)
          mlngStartY = c2bY(Y)
          mlngBeforeX = -99999
          mlngBeforeY = -99999

          ' Groups 1–399 and 8888 always move as a whole range, whatever the hit figure's type.
          ' Only ungrouped figures and other group numbers choose a mode from their type.
          If l_Zukei1.lngGroopNo > 0 And l_Zukei1.lngGroopNo < 400 Then
            ChangeMode(enumMode.RangeMove)
          ElseIf l_Zukei1.lngGroopNo = 8888 Then
            ChangeMode(enumMode.RangeMove)
          Else
            Select Case l_intType
              ' Rectangle-like types and the duct line move through RangeMove. Point-like markers
              ' such as Start, Exit, PS and the triangles use StartMove.
              Case Zukei.enumZukeiType.DuctTitle,
                   Zukei.enumZukeiType.Ellipse,
                   Zukei.enumZukeiType.Rect,
                   Zukei.enumZukeiType.Column,
                   Zukei.enumZukeiType.DuctLine
                ChangeMode(enumMode.RangeMove)

              Case Zukei.enumZukeiType.Start,
                   Zukei.enumZukeiType.[Exit],
                   Zukei.enumZukeiType.PS
                ChangeMode(enumMode.StartMove)

              Case Zukei.enumZukeiType.ThyssenPolygon,
                   Zukei.enumZukeiType.ThyssenPolygonID
                ChangeMode(enumMode.ZukeiMove)

              Case Zukei.enumZukeiType.StartTriangl,
                   Zukei.enumZukeiType.ExitTriangl,
                   Zukei.enumZukeiType.StartA1
                ChangeMode(enumMode.StartMove)

              Case Zukei.enumZukeiType.ThyssenMeter
                ChangeMode(enumMode.ZukeiMove)

              Case Zukei.enumZukeiType.MapMeter
                ChangeMode(enumMode.ZukeiMove)

              Case Zukei.enumZukeiType.ManholeLine, Zukei.enumZukeiType.ManholeArrow
                ChangeMode(enumMode.ZukeiMove)

              Case Zukei.enumZukeiType.ManholeText
                ChangeMode(enumMode.ZukeiMove)

              Case Zukei.enumZukeiType.ManholeArea
                ChangeMode(enumMode.ZukeiMove)

              Case Zukei.enumZukeiType.FPoint
                ChangeMode(enumMode.StartMove)

              Case Zukei.enumZukeiType.PSPoint
                ChangeMode(enumMode.StartMove)

              Case Zukei.enumZukeiType.ManholeDanmen
                ChangeMode(enumMode.ZukeiMove)

              Case Zukei.enumZukeiType.ManholeEntrance
                ChangeMode(enumMode.StartMove)

              ' Symbols, text, single lines and the other listed types all share the generic
              ' ZukeiMove mode.
              Case Zukei.enumZukeiType.Chimney,
                   Zukei.enumZukeiType.Fire,
                   Zukei.enumZukeiType.Window,
                   Zukei.enumZukeiType.Kyokuhu,
                   Zukei.enumZukeiType.Schodule,
                   Zukei.enumZukeiType.North,
                   Zukei.enumZukeiType.Text,
                   Zukei.enumZukeiType.TOILET,
                   Zukei.enumZukeiType.CircleText,
                   Zukei.enumZukeiType.Rect2,
                   Zukei.enumZukeiType.RectBar,
                   Zukei.enumZukeiType.EX,
                   Zukei.enumZukeiType.Danger,
                   Zukei.enumZukeiType.HaikanText,
                   Zukei.enumZukeiType.HaikanArrow,
                   Zukei.enumZukeiType.HaikanLineW,
                   Zukei.enumZukeiType.HaikanLine2,
                   Zukei.enumZukeiType.HaikanWire,
                   Zukei.enumZukeiType.HosoLine,
                   Zukei.enumZukeiType.GijyutuLine,
                   Zukei.enumZukeiType.LineText,
                   Zukei.enumZukeiType.LineSunpou,
                   Zukei.enumZukeiType.HyoSha,
                   Zukei.enumZukeiType.HyoShaA1,
                   Zukei.enumZukeiType.DuctArrow,
                   Zukei.enumZukeiType.ThyssenMeterRange,
                   Zukei.enumZukeiType.AreaLine2,
                   Zukei.enumZukeiType.Line2,
                   Zukei.enumZukeiType.ManholeBezier,
                   Zukei.enumZukeiType.EntranceAreaLine
                ChangeMode(enumMode.ZukeiMove)

              Case Zukei.enumZukeiType.Water
                ChangeMode(enumMode.WaterMove)

              Case Zukei.enumZukeiType.WaterKukan
                ChangeMode(enumMode.WaterKukanMove)

              ' Bezier and Area share BezierMove, matching the shared Bezier corner handles above.
              Case Zukei.enumZukeiType.Bezier, Zukei.enumZukeiType.Area
                ChangeMode(enumMode.BezierMove)

              Case Zukei.enumZukeiType.ManholeAreaLine
                ' This applies the same group test as the body hit-test above, so an area line
                ' moves only when its group is 500, 401–499, or not positive.
                If l_Zukei1.lngGroopNo = 500 Then
                  ChangeMode(enumMode.AreaMove)
                ElseIf l_Zukei1.lngGroopNo > 400 And l_Zukei1.lngGroopNo < 500 Then
                  ChangeMode(enumMode.AreaMove)
                ElseIf l_Zukei1.lngGroopNo > 0 Then
                Else
                  ChangeMode(enumMode.AreaMove)
                End If

            End Select
          End If
          Exit Sub
        End If
        ' A press that hits neither a handle nor a selected figure leaves DuctRangeChange and
        ' returns to plain selection, repainting to drop the handles.
        ChangeMode(enumMode.SelectMode)

        l_axlead.ForceRepaint()

      Case enumMode.HaikanText,
           enumMode.HaikanArrow,
           enumMode.LineSunpou,
           enumMode.LineText,
           enumMode.List_HyoSha,
           enumMode.List_HyoShaA1,
           enumMode.HosoLine,
           enumMode.GijyutuLine,
           enumMode.AreaLine,
           enumMode.DimentionLine1,
           enumMode.DimentionLine2,
           enumMode.DimentionLine3,
           enumMode.Arc3Draw,
           enumMode.Line3Draw
        ' This is the first press of a two-stage drawing tool. The geometry is refreshed so that
        ' the bounds check uses the current view.
        L_W.Ratio = l_axlead.DstWidth / l_axlead.SrcWidth
        L_W.OffsetX = -l_axlead.DstLeft * l_axlead.SrcWidth / l_axlead.DstWidth
        L_W.OffsetY = -l_axlead.DstTop * l_axlead.SrcWidth / l_axlead.DstWidth

        ' A press outside the bitmap, for example a converted X of −5 or one beyond BitmapWidth,
        ' is ignored, and the tool stays in its first stage.
        If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > l_axlead.BitmapWidth Or c2bY(Y) > l_axlead.BitmapHeight Then
          Exit Sub
        End If

        mlngStartX = c2bX(X)
        mlngStartY = c2bY(Y)
        mlngBeforeX = -99999
        mlngBeforeY = -99999

        ' Each first-stage mode moves to its matching _2 mode. Later presses are then handled by
        ' the second-stage branches below.
        Select Case mintCurrentMode
          Case enumMode.HaikanText
            ChangeMode(enumMode.HaikanText_2)
          Case enumMode.HaikanArrow
            ChangeMode(enumMode.HaikanArrow_2)
          Case enumMode.LineSunpou
            ChangeMode(enumMode.LineSunpou_2)
          Case enumMode.LineText
            ChangeMode(enumMode.LineText_2)
          Case enumMode.List_HyoSha
            ChangeMode(enumMode.List_HyoSha_2)
          Case enumMode.List_HyoShaA1
            ChangeMode(enumMode.List_HyoShaA1_2)
          Case enumMode.HosoLine
            ChangeMode(enumMode.HosoLine_2)
          Case enumMode.GijyutuLine
            ChangeMode(enumMode.GijyutuLine_2)
          Case enumMode.AreaLine
            ChangeMode(enumMode.AreaLine_2)
          Case enumMode.DimentionLine1
            ChangeMode(enumMode.DimentionLine1_2)
          Case enumMode.DimentionLine2
            ChangeMode(enumMode.DimentionLine2_2)
          Case enumMode.DimentionLine3
            ChangeMode(enumMode.DimentionLine3_2)
          Case enumMode.Arc3Draw
            ChangeMode(enumMode.Arc3Draw_2)
          Case enumMode.Line3Draw
            ChangeMode(enumMode.Line3Draw_2)
        End Select

      Case enumMode.DimentionLine1_2, enumMode.DimentionLine2_2, enumMode.DimentionLine3_2
        ' A left press with a zero-length segment, or outside the bitmap, is ignored so that no
        ' degenerate dimension is added.
        If Button = 1 Then
          If (mlngStartX = c2bX(X)) And (mlngStartY = c2bY(Y)) Then
            Exit Sub
          ElseIf ((c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > l_axlead.BitmapWidth Or c2bY(Y) > l_axlead.BitmapHeight)) Then
            Exit Sub
          End If

          Dim l_dblDstRatio As Double
          Dim l_dblSrcRatio As Double

          ' UndoFileSet is called before the new figure is added to mcolZukeis.
          Call UndoFileSet()

          l_Zukei1 = New Zukei
          l_Zukei1.intType = Zukei.enumZukeiType.Dimention
          l_Zukei1.lngValue1 = mlngStartX
          l_Zukei1.lngValue2 = mlngStartY
          l_Zukei1.lngValue3 = c2bX(X)
          l_Zukei1.lngValue4 = c2bY(Y)

          l_lngMoveX = l_Zukei1.lngValue3
          l_lngMoveY = l_Zukei1.lngValue4

          ' Value5/6 hold the midpoint. The "/" operator gives a Double, and storing it in an
          ' Integer rounds half to even. For example, (100,200) to (300,260) gives (200,230),
          ' while 101+300 gives 200.5, which is stored as 200.
          l_Zukei1.lngValue5 = (l_Zukei1.lngValue1 + l_Zukei1.lngValue3) / 2
          l_Zukei1.lngValue6 = (l_Zukei1.lngValue2 + l_Zukei1.lngValue4) / 2

          Dim l_lngReverseX As Short
          Dim l_lngReverseY As Short

          l_lngReverseX = 0
          l_lngReverseY = 0

          If gblnLineSw = True Then
            ' The four coordinates and two reverse flags are passed to SetLinePos_Hosei. The
            ' midpoint and next start point are then recomputed from the figure, so they match
            ' whatever coordinates the call leaves there.
            Call SetLinePos_Hosei(l_Zukei1.lngValue1, l_Zukei1.lngValue2, l_Zukei1.lngValue3, l_Zukei1.lngValue4, l_lngReverseX, l_lngReverseY)
            l_Zukei1.lngValue5 = (l_Zukei1.lngValue1 + l_Zukei1.lngValue3) / 2
            l_Zukei1.lngValue6 = (l_Zukei1.lngValue2 + l_Zukei1.lngValue4) / 2

            l_lngMoveX = l_Zukei1.lngValue3
            l_lngMoveY = l_Zukei1.lngValue4

            gblnLineSw = False
          End If

          ' The flag is cleared on every left-click path, whether or not it was set.
          gblnLineSw = False

          ' Value7 records which dimension tool drew the figure: 4, 5 or 7 for the three modes.
          Select Case mintCurrentMode
            Case enumMode.DimentionLine1_2
              l_Zukei1.lngValue7 = 4
            Case enumMode.DimentionLine2_2
              l_Zukei1.lngValue7 = 5
            Case enumMode.DimentionLine3_2
              l_Zukei1.lngValue7 = 7
            Case enumMode.Line3Draw_2
              l_Zukei1.lngValue7 = 24
          End Select
          Call mcolZukeis.Add(l_Zukei1)
          l_Zukei1 = Nothing

          L_W.Ratio = l_axlead.DstWidth / l_axlead.SrcWidth
          L_W.OffsetX = -l_axlead.DstLeft * l_axlead.SrcWidth / l_axlead.DstWidth
          L_W.OffsetY = -l_axlead.DstTop * l_axlead.SrcWidth / l_axlead.DstWidth

          ' The segment's end usually becomes the next start, so dimensions chain. A reverse flag
          ' of 1 keeps the previous start on that axis instead.
          If l_lngReverseX = 1 Then
          Else
            mlngStartX = l_lngMoveX
          End If

          If l_lngReverseY = 1 Then
          ElseIf l_lngReverseY = 2 Then
            ' For reverse Y = 2, the end point is mapped back to control coordinates and converted
            ' again with c2bY. For example, SrcHeight 1000 and DstHeight 2000 give a ratio of 0.5,
            ' so MoveY 400 becomes 800, plus DstTop −100, which is 700.
            l_dblSrcRatio = l_axlead.SrcHeight / l_axlead.DstHeight
            l_dblDstRatio = l_axlead.SrcWidth / l_axlead.DstWidth
            Y = l_lngMoveY / l_dblSrcRatio + l_axlead.DstTop
            X = l_lngMoveX / l_dblDstRatio + l_axlead.DstLeft
            mlngStartY = c2bY(Y)
          Else
            mlngStartY = l_lngMoveY
          End If

          mlngBeforeX = -99999
          mlngBeforeY = -99999
        Else
          ' Any non-left press ends dimension drawing and returns to select mode, whether inside
          ' or outside the bitmap. Inside the bitmap it also clears gblnLineSw.
          If (c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > l_axlead.BitmapWidth Or c2bY(Y) > l_axlead.BitmapHeight) Then
            ChangeMode(enumMode.SelectMode)
            l_axlead.ForceRepaint()
            Exit Sub
          Else
            If gblnLineSw = True Then
              gblnLineSw = False
            End If

            ChangeMode(enumMode.SelectMode)
            l_axlead.ForceRepaint()
          End If
        End If

      Case enumMode.Line3Draw_2
        If Button = 1 Then
          ' Left clicks on a Line3 chain add one segment each. A zero-length or out-of-bitmap
          ' click is ignored.
          If (mlngStartX = c2bX(X)) And (mlngStartY = c2bY(Y)) Then
            Exit Sub
          ElseIf (c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > l_axlead.BitmapWidth Or c2bY(Y) > l_axlead.BitmapHeight) Then
            Exit Sub
          End If

          Call UndoFileSet()

          l_Zukei1 = New Zukei
          l_Zukei1.intType = Zukei.enumZukeiType.Line3
          l_Zukei1.lngValue1 = mlngStartX
          l_Zukei1.lngValue2 = mlngStartY
          l_Zukei1.lngValue3 = c2bX(X)
          l_Zukei1.lngValue4 = c2bY(Y)

          l_lngMoveX = l_Zukei1.lngValue3
          l_lngMoveY = l_Zukei1.lngValue4

          l_Zukei1.lngValue5 = (l_Zukei1.lngValue1 + l_Zukei1.lngValue3) / 2
          l_Zukei1.lngValue6 = (l_Zukei1.lngValue2 + l_Zukei1.lngValue4) / 2
          l_Zukei1.lngValue7 = 24
          ' Value8 tags each segment with sequence + group × 100. For example, group 2 gives 201,
          ' 202, 203 for the first three segments when the sequence starts at 1. The counter then
          ' advances, so the next segment gets the next number.
          l_Zukei1.lngValue8 = mlngAreaBoxSeqNumber + mlngAreaGroopNo * 100

          mlngAreaBoxSeqNumber = mlngAreaBoxSeqNumber + 1

          Call mcolZukeis.Add(l_Zukei1)
          l_Zukei1 = Nothing

          L_W.Ratio = l_axlead.DstWidth / l_axlead.SrcWidth
          L_W.OffsetX = -l_axlead.DstLeft * l_axlead.SrcWidth / l_axlead.DstWidth
          L_W.OffsetY = -l_axlead.DstTop * l_axlead.SrcWidth / l_axlead.DstWidth
          ' The end of this segment becomes the start of the next, so consecutive clicks form a
          ' connected polyline.
          mlngStartX = l_lngMoveX
          mlngStartY = l_lngMoveY
          mlngBeforeX = -99999
          mlngBeforeY = -99999
        Else
          ' A non-left press outside the bitmap just stops drawing, without joining the polyline's
          ' ends.
          If (c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > l_axlead.BitmapWidth Or c2bY(Y) > l_axlead.BitmapHeight) Then
            ChangeMode(enumMode.SelectMode)
            l_axlead.ForceRepaint()
            Exit Sub
          End If

          Dim l_Zukei As Zukei
          Dim l_lngStartX As Integer
          Dim l_lngStartY As Integer
          l_Zukei = Nothing
          l_lngStartX = 0
          l_lngStartY = 0

          ' This finds the current group's segment with sequence 1 and takes its start point.
          For Each l_Zukei In mcolZukeis
            If l_Zukei.intType = Zukei.enumZukeiType.Line3 Then
              If l_Zukei.lngValue8 = 1 + mlngAreaGroopNo * 100 Then
                l_lngStartX = l_Zukei.lngValue1
                l_lngStartY = l_Zukei.lngValue2
                Exit For
              End If
            End If
          Next l_Zukei

          ' The most recently added segment (sequence counter − 1) has its end moved onto the
          ' first start point, closing the shape. For example, with segments 201–203 and the
          ' counter at 4, segment 203's end is set to 201's start. The join is skipped when either
          ' coordinate of that start is 0.
          If l_lngStartX <> 0 And l_lngStartY <> 0 Then
            For Each l_Zukei1 In mcolZukeis
              If l_Zukei1.intType = Zukei.enumZukeiType.Line3 Then
                If l_Zukei1.lngValue8 = mlngAreaBoxSeqNumber - 1 + mlngAreaGroopNo * 100 Then
                  l_Zukei1.lngValue3 = l_lngStartX
                  l_Zukei1.lngValue4 = l_lngStartY
                  Exit For
                End If
              End If
            Next l_Zukei1
          End If

          ChangeMode(enumMode.SelectMode)
          l_axlead.ForceRepaint()
        End If

      Case enumMode.Arc3Draw_2
        If Button = 1 Then
          If (mlngStartX = c2bX(X)) And (mlngStartY = c2bY(Y)) Then
            Exit Sub
          ElseIf (c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > l_axlead.BitmapWidth Or c2bY(Y) > l_axlead.BitmapHeight) Then
            Exit Sub
          End If

          Call UndoFileSet()

          ' Arc3 drawing mirrors Line3, but uses its own sequence and group counters and a Value7
          ' of 4.
          l_Zukei1 = New Zukei
          l_Zukei1.intType = Zukei.enumZukeiType.Arc3
          l_Zukei1.lngValue1 = mlngStartX
          l_Zukei1.lngValue2 = mlngStartY
          l_Zukei1.lngValue3 = c2bX(X)
          l_Zukei1.lngValue4 = c2bY(Y)

          l_lngMoveX = l_Zukei1.lngValue3
          l_lngMoveY = l_Zukei1.lngValue4

          l_Zukei1.lngValue5 = (l_Zukei1.lngValue1 + l_Zukei1.lngValue3) / 2
          l_Zukei1.lngValue6 = (l_Zukei1.lngValue2 + l_Zukei1.lngValue4) / 2
          l_Zukei1.lngValue7 = 4
          ' Value8 combines mlngBezierSeqNumber3 with mlngGroopNo3 × 100, and the counter then
          ' advances, numbering the arc segments the same way as Line3.
          l_Zukei1.lngValue8 = mlngBezierSeqNumber3 + mlngGroopNo3 * 100

          mlngBezierSeqNumber3 = mlngBezierSeqNumber3 + 1

          Call mcolZukeis.Add(l_Zukei1)
          l_Zukei1 = Nothing

          L_W.Ratio = l_axlead.DstWidth / l_axlead.SrcWidth
          L_W.OffsetX = -l_axlead.DstLeft * l_axlead.SrcWidth / l_axlead.DstWidth
          L_W.OffsetY = -l_axlead.DstTop * l_axlead.SrcWidth / l_axlead.DstWidth
          mlngStartX = l_lngMoveX
          mlngStartY = l_lngMoveY
          mlngBeforeX = -99999
          mlngBeforeY = -99999
        Else
          ' Unlike Line3, any non-left press ends arc drawing and returns to select mode without
          ' joining the first and last segments.
          If (c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > l_axlead.BitmapWidth Or c2bY(Y) > l_axlead.BitmapHeight) Then
            ChangeMode(enumMode.SelectMode)
            l_axlead.ForceRepaint()
            Exit Sub
          End If

          ChangeMode(enumMode.SelectMode)
          l_axlead.ForceRepaint()
        End If

    End Select

  End Sub

End Module
