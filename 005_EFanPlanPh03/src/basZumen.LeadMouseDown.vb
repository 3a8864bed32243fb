' Handles mouse clicks on the LEAD control of the selected tab and loads the property's drawings
' into the drawing grid. In mode 0 a left click hit-tests mcolZukeis, marks the shape that was hit
' as selected, refills the shared mcolSizeHandles with its handles and switches to mode 2. In mode
' 2 the click is tested first against those handles, then against the selected shape, and
' otherwise clears the selection. Entering a resize or drag mode stores the start point in
' mlngStartX and mlngStartY, converted with c2bX and c2bY, and sets mlngBeforeX and mlngBeforeY to
' -99999. SetFlexZumen runs its query through the shared gcmd and gdbRD and counts the rows it
' reads into L_W.ZumenCnt.
Option Strict Off
Option Explicit On

Partial Module basZumen

    ''' <summary>
    ''' 図面から面積取得（frmMain2）のマウスダウン。部屋領域・除外領域の四角形を選び（モード 2）、
    ''' サイズ変更点（モード 32～39）かドラッグ（モード 30）に入る。領域の描画はモード 4/5 の
    ''' ラバーバンド（LEAD_RubberBand）、ズームはモード 1 のマウスアップ。
    ''' Follows 004's LEAD_MouseDown (basZumen.LeadMouseDown.vb), for the modes this screen uses.
    ''' </summary>
    Public Sub LEAD_MouseDown(ByRef Button As Short, ByRef Shift As Short, ByRef X As Integer, ByRef Y As Integer)
        Dim objSizeHandle As SizeHandle = Nothing
        Dim objZukei As Zukei = Nothing
        Dim intX, intY As Integer
        Dim iITEM As Short
        Dim SelectedIndex As Short
        Dim blnFind As Boolean
        Dim AxLead As AxTalsaZa.AxLEAD

        SelectedIndex = frmMain2.TabControl.SelectedIndex
        ' With no tab selected the index is -1, which cannot index leadMain, so the click is
        ' ignored.
        If SelectedIndex < 0 Then Exit Sub
        AxLead = frmMain2.leadMain(SelectedIndex)

        Select Case mintCurrentMode
            Case 0
                '通常状態：クリックした四角形を選択状態にする
                If Button = 2 Then Exit Sub
                If mcolZukeis.Count = 0 Then Exit Sub
                ' Widths of zero or less end the click before any coordinate conversion or hit
                ' test.
                If AxLead.DstWidth <= 0 Or AxLead.SrcWidth <= 0 Then Exit Sub

                intX = c2bX(X)
                intY = c2bY(Y)
                blnFind = False
                ' The shape added last wins among overlapping ones.
                For iITEM = mcolZukeis.Count To 1 Step -1
                    objZukei = mcolZukeis.Item(iITEM)
                    If objZukei.HitTest(intX, intY) Then
                        blnFind = True
                        Exit For
                    End If
                    objZukei = Nothing
                Next iITEM
                If Not blnFind Then Exit Sub

                objZukei.blnSelect = True
                mlngGroopNo = 0
                ' The bound is fixed when the loop starts, so removing item 1 that many times
                ' empties the collection without the indexes shifting under the loop.
                For iITEM = 1 To mcolSizeHandles.Count
                    mcolSizeHandles.Remove(1)
                Next
                objZukei.GetSizeHandles(mcolSizeHandles)
                objZukei = Nothing

                Call ChangeMode(2)      'オブジェクト選択
                AxLead.ForceRepaint()

            Case 2
                'オブジェクト選択中
                If Button = 2 Then
                    Call ChangeMode(0)  'オブジェクト選択解除
                    AxLead.ForceRepaint()
                    Exit Sub
                End If

                ' Ratio and offsets are refreshed from the control's current sizes on every mode-2
                ' click, before m2tX and m2tY place the handles. Example: DstWidth 2000, SrcWidth
                ' 1000 and DstLeft -100 give Ratio 2 and OffsetX 50.
                L_W.Ratio = AxLead.DstWidth / AxLead.SrcWidth
                L_W.OffsetX = -AxLead.DstLeft * AxLead.SrcWidth / AxLead.DstWidth
                L_W.OffsetY = -AxLead.DstTop * AxLead.SrcWidth / AxLead.DstWidth

                'サイズ変更点か
                blnFind = False
                For Each objSizeHandle In mcolSizeHandles
                    ' Handles are compared with the raw X and Y within a radius of 3. A click 2
                    ' across and 2 down from a handle is about 2.83 away, so it hits.
                    If Math.Sqrt((m2tX(objSizeHandle.lngX) - X) ^ 2 + (m2tY(objSizeHandle.lngY) - Y) ^ 2) <= 3 Then
                        blnFind = True
                        Exit For
                    End If
                Next
                If blnFind Then
                    mlngStartX = c2bX(X)
                    mlngStartY = c2bY(Y)
                    mlngBeforeX = -99999    'リサイズ中点初期
                    mlngBeforeY = -99999
                    Select Case objSizeHandle.strType
                        Case "LeftTop"
                            Call ChangeMode(32)
                        Case "Top"
                            Call ChangeMode(33)
                        Case "RightTop"
                            Call ChangeMode(34)
                        Case "Right"
                            Call ChangeMode(35)
                        Case "RightBottom"
                            Call ChangeMode(36)
                        Case "Bottom"
                            Call ChangeMode(37)
                        Case "LeftBottom"
                            Call ChangeMode(38)
                        Case "Left"
                            Call ChangeMode(39)
                    End Select
                    Exit Sub
                End If

                '選択中の四角形の上ならドラッグ
                intX = c2bX(X)
                intY = c2bY(Y)
                ' Only a shape that is already selected can be dragged. A hit on an unselected
                ' shape falls through and clears the selection.
                For Each objZukei In mcolZukeis
                    If objZukei.blnSelect = True And objZukei.HitTest(intX, intY) Then
                        mlngStartX = intX
                        mlngStartY = intY
                        mlngBeforeX = -99999
                        mlngBeforeY = -99999
                        Call ChangeMode(30)    'ドラッグ
                        Exit Sub
                    End If
                Next

                ' A click beside the selection clears it.
                Call ChangeMode(0)
                AxLead.ForceRepaint()
        End Select

    End Sub

    ''' <summary>
    ''' 物件の図面（tblZumen）を frmMain.flexZumen に読み込み、図面枚数を L_W.ZumenCnt にする。
    ''' Fills the grid as 010's basSetData.SetFlexZumen does (that module can not be linked alone), after clearing its rows and columns.
    ''' </summary>
    Public Function SetFlexZumen() As Boolean
        Dim gridZumen As DataGridView
        Dim j, i As Short

        gridZumen = frmMain.flexZumen
        SetFlexZumen = False
        L_W.ZumenCnt = 0

        gridZumen.Rows.Clear()
        gridZumen.Columns.Clear()

        gcmd.CommandText = "select * from tblZumen order by SeqNumber"
        gdbRD = gcmd.ExecuteReader

        For i = 0 To gdbRD.FieldCount - 1
            gridZumen.Columns.Add("Column" & i + 1, gdbRD.GetName(i))
        Next i

        Do While gdbRD.Read
            gridZumen.Rows.Add()
            For j = 0 To gdbRD.FieldCount - 1
                ' Because the grid was cleared first, L_W.ZumenCnt is also the index of the row
                ' just added. The grid indexer takes the column first and then the row.
                gridZumen(j, L_W.ZumenCnt).Value = gdbRD(j).ToString
            Next
            L_W.ZumenCnt += 1
        Loop
        gdbRD.Close()

        ' 4 行（図面1～4）まで空行で埋める
        For i = L_W.ZumenCnt To 3
            ' With two drawings read, two blank rows are added. With four or more drawings, none
            ' are added.
            gridZumen.Rows.Add()
        Next

        ' Returns True even when tblZumen has no rows. No error handler is set here, so a database
        ' exception reaches the caller before the value is returned.
        SetFlexZumen = True

    End Function

End Module
