Module basLayout
    ''' <summary>
    ''' LayIni holds the current layout settings. GetLayout_DB fills it and UpdateLayoutData writes
    ''' it back, and its values stay between calls.
    ''' </summary>
    Public LayIni As New LayoutIni
    ''' <summary>
    ''' When this is 1, UpdateSortData stores sort levels under ZumenType 2 instead of 1.
    ''' ReadSortData always reads ZumenType 1.
    ''' </summary>
    Public gintSortSameSW As Short = 0
    '■テストTBLからレイアウト設定取得 
    Sub GetLayout_DB()
        Dim intZSW As Short
        Dim intReadSW As Short
        '※現在設定の取得
        '----Layout
        If L_W.PlanNo < 50 Then
            gcmd.CommandText = "select * from tblLayout "
        Else
            gcmd.CommandText = "select * from tblLayoutD "
        End If

        gdbRD = gcmd.ExecuteReader()

        ' intReadSW records an empty table so the fallback query runs only after this reader is
        ' closed, because that query reuses gcmd.
        If gdbRD.HasRows = False Then
            intReadSW = 1
        Else
            intReadSW = 0
            ' Every field is overwritten on each row, so when the table has several rows the last
            ' row read wins.
            Do While gdbRD.Read()
                LayIni.Mode0 = gdbRD("Mode0")
                LayIni.Wide0 = gdbRD("Wide0")
                LayIni.Heihgt0 = gdbRD("Heihgt0")
                LayIni.CenterLeft0 = gdbRD("CenterLeft0")
                LayIni.CenterTop0 = gdbRD("CenterTop0")
                LayIni.Hanrei0 = gdbRD("Hanrei0")
                LayIni.Moji0 = gdbRD("Moji0")
                LayIni.Symbol = gdbRD("Symbol")
                LayIni.Kiki = gdbRD("Kiki")
                ' Direction0 and Direction1 are passed through CIntSafty as strings, while the
                ' other columns are assigned directly.
                LayIni.Direction0 = CIntSafty(gdbRD("Direction0").ToString)
                LayIni.Mode1 = gdbRD("Mode1")
                LayIni.Wide1 = gdbRD("Wide1")
                LayIni.Heihgt1 = gdbRD("Heihgt1")
                LayIni.CenterLeft1 = gdbRD("CenterLeft1")
                LayIni.CenterTop1 = gdbRD("CenterTop1")
                LayIni.Hanrei1 = gdbRD("Hanrei1")
                LayIni.Moji1 = gdbRD("Moji1")
                LayIni.CostIni = gdbRD("CostIni")
                LayIni.CostRun = gdbRD("CostRun")
                ' A null CostPow becomes 1, the same value the fallback defaults below use.
                If IsDBNull(gdbRD("CostPow")) = True Then
                    LayIni.CostPow = 1
                Else
                    LayIni.CostPow = gdbRD("CostPow")
                End If

                LayIni.Bukken = gdbRD("Bukken")
                LayIni.Pict = gdbRD("Pict")
                LayIni.Direction1 = CIntSafty(gdbRD("Direction1").ToString)
            Loop
        End If
        gdbRD.Close()

        If intReadSW = 1 Then
            ' DBにレコードがない場合　
            '　背景のレイアウト設定を取る（２Ｄ平面図、Ｂタイプ・SOHはNG!!!）
            intZSW = 0
            ' This only tests whether at least one background figure with ZumenType 1 exists. The
            ' loop sets the flag and ignores the row contents.
            gcmd.CommandText = "select * from tblZukei where ZukeiType='zktBackground' and ZumenType=1"
            gdbRD = gcmd.ExecuteReader()
            '図形レコードあり
            If gdbRD.HasRows Then
                Do While gdbRD.Read()
                    intZSW = 1
                Loop
            Else
                intZSW = 0
            End If
            gdbRD.Close()

            ' If the layout table is empty and no such figure exists, LayIni keeps whatever values
            ' it held before. The defaults below match in both PlanNo branches, for example
            ' Wide0=210 and Heihgt0=148 for any PlanNo.
            If intZSW = 1 Then
                '100=●, 102=G
                LayIni.Mode0 = 0
                If L_W.PlanNo < 50 Then
                    LayIni.Wide0 = 210 '[A4]3850
                    LayIni.Heihgt0 = 148 '[A4]2330
                    LayIni.CenterLeft0 = 200
                    LayIni.CenterTop0 = 180
                Else

                    LayIni.Wide0 = 210 '[A4]3850
                    LayIni.Heihgt0 = 148 '[A4]2330
                    LayIni.CenterLeft0 = 200
                    LayIni.CenterTop0 = 180
                End If
                LayIni.Hanrei0 = 0
                LayIni.Moji0 = 5
                LayIni.Symbol = 1
                LayIni.Kiki = 1
                LayIni.Direction0 = 0
                LayIni.Mode1 = 0
                If L_W.PlanNo < 50 Then
                    LayIni.Wide1 = 210 '[A4]3850
                    LayIni.Heihgt1 = 148 '[A4]2330
                    LayIni.CenterLeft1 = 200
                    LayIni.CenterTop1 = 180
                Else
                    LayIni.Wide1 = 210 '[A4]3850
                    LayIni.Heihgt1 = 148 '[A4]2330
                    LayIni.CenterLeft1 = 200
                    LayIni.CenterTop1 = 180
                End If
                LayIni.Hanrei1 = 0
                LayIni.Moji1 = 5
                If L_W.PlanNo < 50 Then
                    LayIni.CostIni = 0 '[A4]0
                    LayIni.CostRun = 0 '[A4]0
                    LayIni.CostPow = 1
                Else
                    LayIni.CostIni = 0
                    LayIni.CostRun = 0
                    LayIni.CostPow = 1
                End If

                LayIni.Bukken = 1 '[A4]0
                LayIni.Pict = 30
                LayIni.Direction1 = 1

            End If
        End If

    End Sub
    '■レイアウト設定データを更新
    Function UpdateLayoutData() As Boolean
        ' The table is rebuilt as a single row: all rows are deleted, a row with only Mode0 is
        ' inserted, then every column is set. The UPDATE has no WHERE, so it relies on the
        ' inserted row being the only one.
        Dim blnRtn As Boolean = False

        If L_W.PlanNo < 50 Then
            gcmd.CommandText = "delete from tblLayout"
            gcmd.ExecuteNonQuery()
            gcmd.CommandText = "INSERT INTO tblLayout (Mode0) VALUES (" & LayIni.Mode0 & ")"
            gcmd.ExecuteNonQuery()
            gcmd.CommandText = "UPDATE tblLayout SET "
        Else
            gcmd.CommandText = "delete from tblLayoutD"
            gcmd.ExecuteNonQuery()
            gcmd.CommandText = "INSERT INTO tblLayoutD (Mode0) VALUES (" & LayIni.Mode0 & ")"
            gcmd.ExecuteNonQuery()
            gcmd.CommandText = "UPDATE tblLayoutD SET "
        End If

        ' Field values are concatenated into the SQL text in their string form. Direction1 comes
        ' last, with no trailing comma.
        gcmd.CommandText &= "Mode0=" & LayIni.Mode0 & ","
        gcmd.CommandText &= "Wide0=" & LayIni.Wide0 & ","
        gcmd.CommandText &= "Heihgt0=" & LayIni.Heihgt0 & ","
        gcmd.CommandText &= "CenterLeft0=" & LayIni.CenterLeft0 & ","
        gcmd.CommandText &= "CenterTop0=" & LayIni.CenterTop0 & ","
        gcmd.CommandText &= "Hanrei0=" & LayIni.Hanrei0 & ","
        gcmd.CommandText &= "Moji0=" & LayIni.Moji0 & ","
        gcmd.CommandText &= "Symbol=" & LayIni.Symbol & ","
        gcmd.CommandText &= "Kiki=" & LayIni.Kiki & ","
        gcmd.CommandText &= "Direction0=" & LayIni.Direction0 & ","
        gcmd.CommandText &= "Mode1=" & LayIni.Mode1 & ","
        gcmd.CommandText &= "Wide1=" & LayIni.Wide1 & ","
        gcmd.CommandText &= "Heihgt1=" & LayIni.Heihgt1 & ","
        gcmd.CommandText &= "CenterLeft1=" & LayIni.CenterLeft1 & ","
        gcmd.CommandText &= "CenterTop1=" & LayIni.CenterTop1 & ","
        gcmd.CommandText &= "Hanrei1=" & LayIni.Hanrei1 & ","
        gcmd.CommandText &= "Moji1=" & LayIni.Moji1 & ","
        gcmd.CommandText &= "CostIni=" & LayIni.CostIni & ","
        gcmd.CommandText &= "CostRun=" & LayIni.CostRun & ","
        gcmd.CommandText &= "Bukken=" & LayIni.Bukken & ","
        gcmd.CommandText &= "Pict=" & LayIni.Pict & ","
        gcmd.CommandText &= "CostPow=" & LayIni.CostPow & ","
        gcmd.CommandText &= "Direction1=" & LayIni.Direction1
        gcmd.ExecuteNonQuery()
        ' A failing command throws an exception, so this function returns only True.
        blnRtn = True

        Return blnRtn
    End Function
    '------------------------------------------------------------
    Sub ReadSortData(ByRef strKoumokuID As String)

        ' The sort levels for L_W.ZumenID are returned through the ByRef argument as a comma list
        ' in LevelNo order. For example, rows A, B, C give "A,B,C". UpdateSortData splits the same
        ' format.
        Dim intCNT As Short = 0
        Dim strSql As String = ""
        Dim intZumenType As Short = 0

        ' The string is cleared first, so an empty table yields "".
        strKoumokuID = ""

        '強制的に e-fan 共通にする
        intZumenType = 1

        strSql = "SELECT * from tblSortLevel " & " WHERE ZumenID=" & L_W.ZumenID & _
            " AND ZumenType=" & intZumenType & _
            " ORDER BY LevelNo"
        gcmd.CommandText = strSql
        gdbRD = gcmd.ExecuteReader()
        If gdbRD.HasRows() Then
            Do While gdbRD.Read()
                ' The comma is placed before every item except the first, so the list never ends
                ' in a comma.
                If intCNT > 0 Then
                    strKoumokuID &= ","
                End If
                ' Each ID is trimmed of surrounding spaces before it is appended.
                strKoumokuID &= Trim(gdbRD("KoumokuID").ToString)
                intCNT += 1
            Loop
        End If
        gdbRD.Close()
    End Sub
    Sub UpdateSortData(ByRef strKoumokuID As String)
        Dim i As Short = 0
        Dim aryKoumokuID() As String = {}
        Dim intZumenType As Short = 0

        '配列にする

        aryKoumokuID = strKoumokuID.Split(",")

        '強制的に e-fan 共通にする
        intZumenType = 1
        If gintSortSameSW = 1 Then
            intZumenType = 2
        End If

        '現在登録しているデータを削除
        gcmd.CommandText = "delete from tblSortLevel" & _
                    " WHERE ZumenID=" & L_W.ZumenID & _
                    " AND ZumenType=" & intZumenType
        gcmd.ExecuteNonQuery()

        '「並び設定」なしの場合はデータを作らない
        If aryKoumokuID.Length = 1 Then
            If aryKoumokuID(0) = "SLevel_0" Then
                Exit Sub
            End If
        End If
        For i = 0 To aryKoumokuID.Length - 1
            'データの作成（追加）
            gcmd.Parameters.Clear()
            ' The values are positional: ZumenID, ZumenType, level i+1, then KoumokuID through the
            ' ? parameter. For example, "A,B" gives levels 1 and 2.
            gcmd.CommandText = "INSERT INTO tblSortLevel" & _
                        " values(" & L_W.ZumenID & "," & intZumenType & "," & _
                            i + 1 & ",?)"
            gcmd.Parameters.AddWithValue("@KoumokuID", aryKoumokuID(i))
            gcmd.ExecuteNonQuery()
            ' The parameters are cleared again so later commands on the shared gcmd do not carry
            ' this KoumokuID.
            gcmd.Parameters.Clear()
        Next
    End Sub

End Module
