' Builds the fixed size handles for the current drawing item and appends them to the caller's
' Collection, keeping any entries it already holds. Each routine saves the base size in lngValue5
' and scales it in place by sngValue9 and, when that is above 1, by Scale_S. It then lays out
' handle offsets around the origin, moves them to the anchor (lngValue1, lngValue2) and writes the
' saved size back before returning. The two SymbolFan routines rotate every offset by lngValue6
' degrees and put positive offset Y at smaller screen Y. GetSizeHandlesYKan places an unrotated
' square instead.
Option Strict Off
Option Explicit On

Partial Friend Class Zukei

    ''**********************************************************************
    ''*  機能: Handleオブジェクトの配列を作成する
    ''*
    ''*  返還値: SizeHandle: ハンドル情報が格納されたコレクション
    ''**********************************************************************
    Private Sub GetSizeHandlesSymbolFan(ByRef colHandles As Collection)

        ' udt holds up to eight offsets that are overwritten in place with final positions; lngr
        ' and ang hold each offset's radius and angle for the rotation; htesuu is how many udt
        ' slots the shorter layouts use.
        Dim udt() As POINTAPI
        Dim i As Short, iX As Integer
        Dim ang(7), lngr(7) As Double
        Dim htesuu As Short
        Dim hsetu As Single

        Dim plng As Integer
        Dim hdl As SizeHandle


        ' Eight slots cover the largest layouts, the eight-point boxes; the corner-only layouts
        ' use the first four or five.
        ReDim udt(7)

        ' The size is saved here and written back on the last line, because the scaling below
        ' changes the shared field itself and the caller should see the same lngValue5 after the
        ' call.
        plng = lngValue5

        ' A zero factor would collapse every handle onto the anchor, so it is replaced by 1; the
        ' replacement is stored in the field and stays after the call.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        ' Worked example: lngValue5 = 100, sngValue9 = 1.5 and Scale_S = 2 give 150 and then 300;
        ' a Scale_S of 1 or less leaves 150, so Scale_S can only enlarge the size.
        lngValue5 = CInt(lngValue5 * sngValue9)
        If Scale_S > 1 Then
            lngValue5 = CInt(lngValue5 * Scale_S)
        End If

        ' Types 14, 15 and 16 share a box twice as wide as it is tall, X at ±size and Y at
        ' ±size/2; only type 14 adds a fifth handle at the middle of the -X edge.
        If (intType = 14) Or (intType = 15) Or (intType = 16) Then
            udt(0).X = -lngValue5
            udt(0).Y = CInt(lngValue5 / 2)
            udt(1).X = lngValue5
            udt(1).Y = CInt(lngValue5 / 2)
            udt(2).X = lngValue5
            udt(2).Y = CInt(-lngValue5 / 2)
            udt(3).X = -lngValue5
            udt(3).Y = CInt(-lngValue5 / 2)
            If intType = 14 Then
                udt(4).X = -lngValue5
                udt(4).Y = 0
                htesuu = 5
            Else
                htesuu = 4
            End If
            ' Each offset becomes a radius and an angle from Atn2, the angle is advanced by
            ' lngValue6 degrees and the point is added to the anchor, with Y subtracted. Example:
            ' anchor (1000, 1000), scaled size 200, no rotation: offset (-200, 100) has radius
            ' about 223.6 and maps to (800, 900).
            For i = 0 To htesuu - 1
                lngr(i) = System.Math.Sqrt(System.Math.Pow(udt(i).X, 2) + System.Math.Pow(udt(i).Y, 2))
                ang(i) = Atn2(CDblSafty(udt(i).Y), CDblSafty(udt(i).X))
                udt(i).X = CInt((lngValue1 + (lngr(i) * System.Math.Cos(ang(i) + lngValue6 * 3.141592 / 180))))
                udt(i).Y = CInt(lngValue2 - (lngr(i) * System.Math.Sin(ang(i) + lngValue6 * 3.141592 / 180)))
            Next
            ' Handles are appended in offset order, so handle i of this call matches udt(i).
            For i = 0 To htesuu - 1
                hdl = New SizeHandle
                hdl.lngX = udt(i).X
                hdl.lngY = udt(i).Y
                hdl.strType = "Fixed"
                hdl.intMousePointer = 0
                colHandles.Add(hdl)
                hdl = Nothing
            Next

        ElseIf intType = 58 Then  '吹出し
            ' Type 58 uses a square of ±size/4, so a scaled size of 200 puts the corners 50 units
            ' from the anchor on each axis before rotation; CInt rounds halves to even, so a size
            ' of 10 gives 2, not 3.
            udt(0).X = CInt(-lngValue5 / 4)
            udt(0).Y = CInt(lngValue5 / 4)
            udt(1).X = CInt(lngValue5 / 4)
            udt(1).Y = CInt(lngValue5 / 4)
            udt(2).X = CInt(lngValue5 / 4)
            udt(2).Y = CInt(-lngValue5 / 4)
            udt(3).X = CInt(-lngValue5 / 4)
            udt(3).Y = CInt(-lngValue5 / 4)
            htesuu = 4
            For i = 0 To htesuu - 1
                lngr(i) = System.Math.Sqrt(System.Math.Pow(udt(i).X, 2) + System.Math.Pow(udt(i).Y, 2))
                ang(i) = Atn2(CDblSafty(udt(i).Y), CDblSafty(udt(i).X))
                udt(i).X = CInt((lngValue1 + (lngr(i) * System.Math.Cos(ang(i) + lngValue6 * 3.141592 / 180))))
                udt(i).Y = CInt(lngValue2 - (lngr(i) * System.Math.Sin(ang(i) + lngValue6 * 3.141592 / 180)))
            Next
            For i = 0 To htesuu - 1
                hdl = New SizeHandle
                hdl.lngX = udt(i).X
                hdl.lngY = udt(i).Y
                hdl.strType = "Fixed"
                hdl.intMousePointer = 0
                colHandles.Add(hdl)
                hdl = Nothing
            Next

        ElseIf intType = 49 Then  'ガス設備
            ' Type 49 uses a square of ±size/2 with four corner handles, rotated and appended the
            ' same way as above.
            udt(0).X = CInt(-lngValue5 / 2)
            udt(0).Y = CInt(lngValue5 / 2)
            udt(1).X = CInt(lngValue5 / 2)
            udt(1).Y = CInt(lngValue5 / 2)
            udt(2).X = CInt(lngValue5 / 2)
            udt(2).Y = CInt(-lngValue5 / 2)
            udt(3).X = CInt(-lngValue5 / 2)
            udt(3).Y = CInt(-lngValue5 / 2)
            If intType = 14 Then
                udt(4).X = -lngValue5
                udt(4).Y = 0
                htesuu = 5
            Else
                htesuu = 4
            End If
            For i = 0 To htesuu - 1
                lngr(i) = System.Math.Sqrt(System.Math.Pow(udt(i).X, 2) + System.Math.Pow(udt(i).Y, 2))
                ang(i) = Atn2(CDblSafty(udt(i).Y), CDblSafty(udt(i).X))
                udt(i).X = CInt((lngValue1 + (lngr(i) * System.Math.Cos(ang(i) + lngValue6 * 3.141592 / 180))))
                udt(i).Y = CInt(lngValue2 - (lngr(i) * System.Math.Sin(ang(i) + lngValue6 * 3.141592 / 180)))
            Next
            For i = 0 To htesuu - 1
                hdl = New SizeHandle
                hdl.lngX = udt(i).X
                hdl.lngY = udt(i).Y
                hdl.strType = "Fixed"
                hdl.intMousePointer = 0
                colHandles.Add(hdl)
                hdl = Nothing
            Next

        ElseIf intType = 62 Then  '連結送水管
            ' Type 62 has the same ±size/2 corner layout as type 49 in its own branch.
            udt(0).X = CInt(-lngValue5 / 2)
            udt(0).Y = CInt(lngValue5 / 2)
            udt(1).X = CInt(lngValue5 / 2)
            udt(1).Y = CInt(lngValue5 / 2)
            udt(2).X = CInt(lngValue5 / 2)
            udt(2).Y = CInt(-lngValue5 / 2)
            udt(3).X = CInt(-lngValue5 / 2)
            udt(3).Y = CInt(-lngValue5 / 2)
            If intType = 14 Then
                udt(4).X = -lngValue5
                udt(4).Y = 0
                htesuu = 5
            Else
                htesuu = 4
            End If
            For i = 0 To htesuu - 1
                lngr(i) = System.Math.Sqrt(System.Math.Pow(udt(i).X, 2) + System.Math.Pow(udt(i).Y, 2))
                ang(i) = Atn2(CDblSafty(udt(i).Y), CDblSafty(udt(i).X))
                udt(i).X = CInt((lngValue1 + (lngr(i) * System.Math.Cos(ang(i) + lngValue6 * 3.141592 / 180))))
                udt(i).Y = CInt(lngValue2 - (lngr(i) * System.Math.Sin(ang(i) + lngValue6 * 3.141592 / 180)))
            Next
            For i = 0 To htesuu - 1
                hdl = New SizeHandle
                hdl.lngX = udt(i).X
                hdl.lngY = udt(i).Y
                hdl.strType = "Fixed"
                hdl.intMousePointer = 0
                colHandles.Add(hdl)
                hdl = Nothing
            Next

        ElseIf intType = 50 Then  '消火器
            ' Type 50 widens the box to ±0.8 × size horizontally while keeping ±size/2 vertically;
            ' a scaled size of 200 gives corners at (±160, ±100) before rotation.
            udt(0).X = CInt(-lngValue5 * 0.8)
            udt(0).Y = CInt(lngValue5 / 2)
            udt(1).X = CInt(lngValue5 * 0.8)
            udt(1).Y = CInt(lngValue5 / 2)
            udt(2).X = CInt(lngValue5 * 0.8)
            udt(2).Y = CInt(-lngValue5 / 2)
            udt(3).X = CInt(-lngValue5 * 0.8)
            udt(3).Y = CInt(-lngValue5 / 2)

            htesuu = 4
            iX = 45 + lngValue6
            If iX > 360 Then
                iX = iX - 360
            End If
            For i = 0 To htesuu - 1
                lngr(i) = System.Math.Sqrt(System.Math.Pow(udt(i).X, 2) + System.Math.Pow(udt(i).Y, 2))
                ang(i) = Atn2(CDblSafty(udt(i).Y), CDblSafty(udt(i).X))
                'イベント基点座標を中心に角度分ずらす
                udt(i).X = CInt((lngValue1 + (lngr(i) * System.Math.Cos(ang(i) + lngValue6 * 3.141592 / 180))))
                udt(i).Y = CInt(lngValue2 - (lngr(i) * System.Math.Sin(ang(i) + lngValue6 * 3.141592 / 180)))
            Next
            For i = 0 To htesuu - 1
                hdl = New SizeHandle
                hdl.lngX = udt(i).X
                hdl.lngY = udt(i).Y
                hdl.strType = "Fixed"
                hdl.intMousePointer = 0
                colHandles.Add(hdl)
                hdl = Nothing
            Next

        Else
            ' Type 33 reads a comma-separated record from strStrings; exactly 10 fields marks the
            ' older format and keeps Vk at 5, otherwise the eleventh field, index 10, supplies Vk.
            If intType = 33 Then  '避難器具
                Dim splc As Short
                Dim wb() As String = {}
                Dim Vk As Short = 5
                splc = SplitStringByDelimiter(strStrings, wb, ",")
                If splc = 10 Then '旧データの場合
                    Vk = 5
                Else
                    ' CShort raises an error if that field is not numeric or lies outside the
                    ' Short range.
                    Vk = CShort(wb(10))
                End If

                ' Vk of 5 makes the box taller: with size 90, hsetu 1.5 puts the top and bottom at
                ' ±60, any other Vk gives ±45, while X stays at ±45 either way.
                If Vk = 5 Then
                    hsetu = 1.5
                Else
                    hsetu = 2
                End If

                ' The eight handles run around the box from the (-X, +Y) corner, alternating
                ' corner and edge midpoint, and end at the middle of the -X edge.
                udt(0).X = CInt(-lngValue5 / 2)
                udt(0).Y = CInt(lngValue5 / hsetu)
                udt(1).X = 0
                udt(1).Y = CInt(lngValue5 / hsetu)
                udt(2).X = CInt(lngValue5 / 2)
                udt(2).Y = CInt(lngValue5 / hsetu)
                udt(3).X = CInt(lngValue5 / 2)
                udt(3).Y = 0
                udt(4).X = CInt(lngValue5 / 2)
                udt(4).Y = CInt(-lngValue5 / hsetu)
                udt(5).X = 0
                udt(5).Y = CInt(-lngValue5 / hsetu)
                udt(6).X = CInt(-lngValue5 / 2)
                udt(6).Y = CInt(-lngValue5 / hsetu)
                udt(7).X = CInt(-lngValue5 / 2)
                udt(7).Y = 0
            Else
                ' Every other type gets the 2:1 box of types 14 to 16 with its edge midpoints
                ' added, in the same eight-point order.
                udt(0).X = -lngValue5
                udt(0).Y = CInt(lngValue5 / 2)
                udt(1).X = 0
                udt(1).Y = CInt(lngValue5 / 2)
                udt(2).X = lngValue5
                udt(2).Y = CInt(lngValue5 / 2)
                udt(3).X = lngValue5
                udt(3).Y = 0
                udt(4).X = lngValue5
                udt(4).Y = CInt(-lngValue5 / 2)
                udt(5).X = 0
                udt(5).Y = CInt(-lngValue5 / 2)
                udt(6).X = -lngValue5
                udt(6).Y = CInt(-lngValue5 / 2)
                udt(7).X = -lngValue5
                udt(7).Y = 0
            End If
            ' The count is fixed at eight here because both layouts above fill every slot of udt.
            For i = 0 To 7
                lngr(i) = System.Math.Sqrt(System.Math.Pow(udt(i).X, 2) + System.Math.Pow(udt(i).Y, 2))
                ang(i) = Atn2(CDblSafty(udt(i).Y), CDblSafty(udt(i).X))
                udt(i).X = CInt((lngValue1 + (lngr(i) * System.Math.Cos(ang(i) + lngValue6 * 3.141592 / 180))))
                udt(i).Y = CInt(lngValue2 - (lngr(i) * System.Math.Sin(ang(i) + lngValue6 * 3.141592 / 180)))
            Next
            For i = 0 To 7
                hdl = New SizeHandle
                hdl.lngX = udt(i).X
                hdl.lngY = udt(i).Y
                hdl.strType = "Fixed"
                hdl.intMousePointer = 0
                colHandles.Add(hdl)
                hdl = Nothing
            Next
        End If
        ' Both scalings are undone here; every branch above falls through to this line.
        lngValue5 = plng
    End Sub

    ''**********************************************************************
    ''*  機能: Handleオブジェクトの配列を作成する
    ''*
    ''*  返還値: SizeHandle: ハンドル情報が格納されたコレクション
    ''**********************************************************************
    Private Sub GetSizeHandlesSymbolFan2(ByRef colHandles As Collection)

        ' Eight handles laid out either as a centred square or, in side mode, as a box extending
        ' to one side of the anchor.
        Dim udt() As POINTAPI
        Dim i As Short
        Dim ang(7), lngr(7) As Double
        Dim hdl As SizeHandle

        Dim lngSizeSave As Integer

        Dim shmode As Short


        ReDim udt(7)
        ' Same save, scale and restore of lngValue5 as GetSizeHandlesSymbolFan, with the restore
        ' on the last line of this routine.
        lngSizeSave = lngValue5

        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        lngValue5 = CInt(lngValue5 * sngValue9)
        If Scale_S > 1 Then
            lngValue5 = CInt(lngValue5 * Scale_S)
        End If

        ' shmode picks the layout: it becomes 1 only for types 38 to 41 when lngKigouPos is 1 and
        ' lngValue7 is 1 or 3; every other combination keeps the centred square.
        shmode = 0
        If (intType = 40 Or intType = 41) Or (intType = 38) Or intType = 39 Then
            If lngValue7 = 1 And lngKigouPos = 1 Then
                shmode = 1
            End If
            If lngValue7 = 3 And lngKigouPos = 1 Then
                shmode = 1
            End If
        End If

        If shmode = 0 Then
            ' Sin(0.785398) is about 0.7071, so the corners lie about size away from the anchor;
            ' size 100 gives corners (±71, ±71) and edge midpoints (0, ±71) and (±71, 0).
            udt(0).X = CInt(-lngValue5 * System.Math.Sin(0.785398))
            udt(0).Y = CInt(lngValue5 * System.Math.Sin(0.785398))
            udt(1).X = 0
            udt(1).Y = CInt(lngValue5 * System.Math.Sin(0.785398))
            udt(2).X = CInt(lngValue5 * System.Math.Sin(0.785398))
            udt(2).Y = CInt(lngValue5 * System.Math.Sin(0.785398))
            udt(3).X = CInt(lngValue5 * System.Math.Sin(0.785398))
            udt(3).Y = 0
            udt(4).X = CInt(lngValue5 * System.Math.Sin(0.785398))
            udt(4).Y = CInt(-lngValue5 * System.Math.Sin(0.785398))
            udt(5).X = 0
            udt(5).Y = CInt(-lngValue5 * System.Math.Sin(0.785398))
            udt(6).X = CInt(-lngValue5 * System.Math.Sin(0.785398))
            udt(6).Y = CInt(-lngValue5 * System.Math.Sin(0.785398))
            udt(7).X = CInt(-lngValue5 * System.Math.Sin(0.785398))
            udt(7).Y = 0
        Else
            ' Side mode puts the box wholly on the -X side, X from -size to 0 and Y at ±size/2, so
            ' udt(3) sits on the anchor itself; size 100 gives corners (-100, ±50) and (0, ±50).
            udt(0).X = -lngValue5
            udt(0).Y = CInt(lngValue5 / 2)
            udt(1).X = CInt(-lngValue5 / 2)
            udt(1).Y = CInt(lngValue5 / 2)
            udt(2).X = 0
            udt(2).Y = CInt(lngValue5 / 2)
            udt(3).X = 0
            udt(3).Y = 0
            udt(4).X = 0
            udt(4).Y = CInt(-lngValue5 / 2)
            udt(5).X = CInt(-lngValue5 / 2)
            udt(5).Y = CInt(-lngValue5 / 2)
            udt(6).X = -lngValue5
            udt(6).Y = CInt(-lngValue5 / 2)
            udt(7).X = -lngValue5
            udt(7).Y = 0
        End If
        If shmode = 0 Then
            For i = 0 To 7
                lngr(i) = System.Math.Sqrt(System.Math.Pow(udt(i).X, 2) + System.Math.Pow(udt(i).Y, 2))
                ang(i) = Atn2(CDblSafty(udt(i).Y), CDblSafty(udt(i).X))
                udt(i).X = CInt((lngValue1 + (lngr(i) * System.Math.Cos(ang(i) + lngValue6 * 3.141592 / 180))))
                udt(i).Y = CInt(lngValue2 - (lngr(i) * System.Math.Sin(ang(i) + lngValue6 * 3.141592 / 180)))
            Next
        Else
            ' In side mode the angle passes through CShort first, which rounds any fraction to
            ' whole degrees with halves to even, so 30.5 rotates as 30 and 31.5 as 32.
            Dim i_lngValue6 As Short
            i_lngValue6 = CShort(lngValue6)
            For i = 0 To 7
                lngr(i) = System.Math.Sqrt(System.Math.Pow(udt(i).X, 2) + System.Math.Pow(udt(i).Y, 2))
                ang(i) = Atn2(CDblSafty(udt(i).Y), CDblSafty(udt(i).X))
                udt(i).X = CInt((lngValue1 + (lngr(i) * System.Math.Cos(ang(i) + i_lngValue6 * 3.141592 / 180))))
                udt(i).Y = CInt(lngValue2 - (lngr(i) * System.Math.Sin(ang(i) + i_lngValue6 * 3.141592 / 180)))
            Next
        End If

        ' Both layouts yield exactly eight handles, appended in udt order.
        For i = 0 To 7
            hdl = New SizeHandle
            hdl.lngX = udt(i).X
            hdl.lngY = udt(i).Y
            hdl.strType = "Fixed"
            hdl.intMousePointer = 0
            colHandles.Add(hdl)
            hdl = Nothing
        Next
        lngValue5 = lngSizeSave
    End Sub

    ''**********************************************************************
    ''*  機能: Handleオブジェクトの配列を作成する
    ''*
    ''*  返還値: SizeHandle: ハンドル情報が格納されたコレクション
    ''**********************************************************************
    Private Sub GetSizeHandlesYKan(ByRef colHandles As Collection)

        ' timeFunctionWorked only holds the unscaled size so it can be written back on the last
        ' line.
        Dim timeFunctionWorked As Integer
        Dim hdl As SizeHandle

        timeFunctionWorked = lngValue5

        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        lngValue5 = CInt(lngValue5 * sngValue9)

        If Scale_S > 1 Then
            lngValue5 = CInt(lngValue5 * Scale_S)
        End If

        ' Handles follow the same eight-point order as the boxes above, but offsets are added to
        ' lngValue2 without the Y flip of the rotated routines, so this first handle has the
        ' larger Y. Example: anchor (500, 500) and size 61 give 469.5, which CInt rounds to the
        ' even 470, and 530.5, which rounds to 530.
        hdl = New SizeHandle
        hdl.lngX = CInt(lngValue1 - lngValue5 / 2)
        hdl.lngY = CInt(lngValue2 + lngValue5 / 2)
        hdl.strType = "Fixed"
        hdl.intMousePointer = 0
        colHandles.Add(hdl)
        hdl = Nothing

        hdl = New SizeHandle
        ' Edge-midpoint handles reuse the anchor coordinate directly, so only the other axis is
        ' rounded.
        hdl.lngX = lngValue1
        hdl.lngY = CInt(lngValue2 + lngValue5 / 2)
        hdl.strType = "Fixed"
        hdl.intMousePointer = 0
        colHandles.Add(hdl)
        hdl = Nothing

        hdl = New SizeHandle
        hdl.lngX = CInt(lngValue1 + lngValue5 / 2)
        hdl.lngY = CInt(lngValue2 + lngValue5 / 2)
        hdl.strType = "Fixed"
        hdl.intMousePointer = 0
        colHandles.Add(hdl)
        hdl = Nothing

        hdl = New SizeHandle
        hdl.lngX = CInt(lngValue1 + lngValue5 / 2)
        hdl.lngY = lngValue2
        hdl.strType = "Fixed"
        hdl.intMousePointer = 0
        colHandles.Add(hdl)
        hdl = Nothing

        hdl = New SizeHandle
        hdl.lngX = CInt(lngValue1 + lngValue5 / 2)
        hdl.lngY = CInt(lngValue2 - lngValue5 / 2)
        hdl.strType = "Fixed"
        hdl.intMousePointer = 0
        colHandles.Add(hdl)
        hdl = Nothing

        hdl = New SizeHandle
        hdl.lngX = lngValue1
        hdl.lngY = CInt(lngValue2 - lngValue5 / 2)
        hdl.strType = "Fixed"
        hdl.intMousePointer = 0
        colHandles.Add(hdl)
        hdl = Nothing

        hdl = New SizeHandle
        hdl.lngX = CInt(lngValue1 - lngValue5 / 2)
        hdl.lngY = CInt(lngValue2 - lngValue5 / 2)
        hdl.strType = "Fixed"
        hdl.intMousePointer = 0
        colHandles.Add(hdl)
        hdl = Nothing

        hdl = New SizeHandle
        hdl.lngX = CInt(lngValue1 - lngValue5 / 2)
        hdl.lngY = lngValue2
        hdl.strType = "Fixed"
        hdl.intMousePointer = 0
        colHandles.Add(hdl)
        hdl = Nothing
        ' Restores the unscaled size; sngValue9 keeps the 1 written above if it was zero.
        lngValue5 = timeFunctionWorked

    End Sub
End Class
