''' <summary>
''' Loads airflow values for each device and the connection rows from the database, into shared
''' arrays and a grid. ReadDevQData fills gsngDev and gsngDevQTY by index for each device part ID
''' above zero that matches the body ID and RASA. ReadConnData rebuilds the grid from tblConnD and
''' keeps the largest RoomID in mintConnID. Both use the shared gcmd and gdbRD and close the reader
''' after each query.
''' </summary>
Module basSetDuctA

    ''' <summary>
    ''' ReadConnData only raises this to the largest RoomID it reads; it never resets it.
    ''' </summary>
    Public mintConnID As Int16          ''既存の最初のID

    '------------------------------------------------------------------------------------
    '　機能： 風量の読込み処理
    '　戻値： True  --> 読込み成功  False --> 読込み失敗
    '　備考：
    '------------------------------------------------------------------------------------
    Public Function ReadDevQData(ByRef intHontID As Short, ByRef intHontBuzaiID As Short, ByVal intRASA As Short) As Boolean
        Dim bolRtn As Boolean = False

        '----- 風量取得条件設定 -----
        Dim i, intDevBuzaiID As Short
        ' Index i ties each gintDevBuzaiID entry to the same slot in gsngDev and gsngDevQTY; slots
        ' whose part ID is zero or less keep their earlier values.
        For i = 0 To gintDevCnt - 1
            intDevBuzaiID = gintDevBuzaiID(i)
            If intDevBuzaiID > 0 Then
                gcmd.CommandText = "select * from tblDevQ" _
                      & " WHERE HontaiID=" & intHontID _
                      & " AND RASA=" & intRASA _
                      & " AND BuzaiID=" & intDevBuzaiID _
                      & " ORDER BY HontaiID,RASA,BuzaiID"

                gdbRD = gcmd.ExecuteReader
                ' When several rows match, the last one read wins; when none match, the slot is
                ' left unchanged.
                Do While gdbRD.Read


                    gsngDev(i) = CSngSafty(gdbRD.Item("DevR").ToString)
                    gsngDevQTY(i) = CSngSafty(gdbRD.Item("DevRTY").ToString)
                Loop
                gdbRD.Close()
            End If
        Next

        bolRtn = True
        On Error GoTo 0

        Return bolRtn

    End Function

    '------------------------------------------------------------------------------------
    '　機能： 接続の読込み処理
    '　戻値： True  --> 読込み成功  False --> 読込み失敗
    '　備考：
    '------------------------------------------------------------------------------------
    Public Function ReadConnData(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim bolRtn As Boolean = False

        Dim intRow As Short

        ' Keeping one row leaves only the header row, so data rows start at 1.
        objTarget.Rows.Count = 1    ''一旦クリア

        intRow = 1

        gcmd.CommandText = "select * from tblConnD order by BuzaiID_1,BuzaiID_2"
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read

            ''主要-ここから追加
            If CLngSafty(gdbRD.Item("BuzaiID_2").ToString) = 0 Then
                'パイプサイズが初期値ならば[隠蔽]視し、パイプ関連項目をクリアする
                If IsDBNull(gdbRD("RoomID")) Then
                    ' A row is dropped only if BuzaiID_2 is 0, RoomID is null and Dsize, Dlen and
                    ' Dpos are all 0; such a row adds no grid line and does not move intRow.
                    If CSngSafty(gdbRD.Item("Dsize").ToString) = 0 And CSngSafty(gdbRD.Item("Dlen").ToString) = 0 And CLngSafty(gdbRD.Item("Dpos").ToString) = 0 Then
                        GoTo continueLoop
                    End If
                End If
            End If
            ''主要-ここまで追加

            objTarget.Rows.Add()
            objTarget(intRow, 0) = CLngSafty(gdbRD.Item("BuzaiID_1").ToString)    '器具符号ID（器具符号としての名称は順次変換）
            objTarget(intRow, 1) = CLngSafty(gdbRD.Item("BuzaiID_2").ToString)    '親子関係

            objTarget(intRow, 2) = CSngSafty(gdbRD.Item("Dsize").ToString)      ''冷媒管外形
            objTarget(intRow, 3) = CSngSafty(gdbRD.Item("Dlen").ToString)       ''冷媒管相当長さ
            objTarget(intRow, 4) = CLngSafty(gdbRD.Item("Dpos").ToString)      ''冷媒管器具からの位置
            objTarget(intRow, 5) = gdbRD.Item("FloorName").ToString       ''冷媒管管理用階
            objTarget(intRow, 6) = gdbRD.Item("RoomName").ToString       ''冷媒管管理用部屋名
            objTarget(intRow, 7) = CLngSafty(gdbRD.Item("RoomID").ToString)            ''冷媒管管理用部屋ID
            objTarget(intRow, 8) = gdbRD.Item("Dsyu").ToString        ''接続管種類:　名称設定に使用

            ' For example, RoomIDs 3, 7 and 5 read in turn leave mintConnID at 7 if it started
            ' below 3.
            If mintConnID < CIntSafty(gdbRD.Item("RoomID").ToString) Then mintConnID = CIntSafty(gdbRD.Item("RoomID").ToString)

            intRow += 1

continueLoop:
        Loop
        gdbRD.Close()


        bolRtn = True
        On Error GoTo 0

        Return bolRtn

    End Function

End Module
