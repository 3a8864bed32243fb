' Loads, saves and defaults the shared layout settings in LayIni, and stores the sort order of
' each drawing. PlanNo below 50 selects tblLayout and any other PlanNo selects tblLayoutD, in both
' the reader and the writer, so settings round-trip only under the same plan range. GetLayout_DB
' fills LayIni from the table. When that table is empty and a type-2 background figure exists, it
' fills LayIni with fixed defaults instead; UpdateLayoutData writes LayIni back as a single row.
' ReadSortData and UpdateSortData exchange sort keys as one comma-separated string. All queries go
' through the shared gcmd command and gdbRD reader.
Option Strict Off
Option Explicit On


Module basLayout
    ''' <summary>
    ''' Shared layout settings; GetLayout_DB fills it and UpdateLayoutData persists it as it stands.
    ''' </summary>
    Public LayIni As New LayoutIni
    Public gintSortSameSW As Short = 0

    Public Sub GetLayout_DB()

        Dim j As Short


        ' Plan numbers below 50 use tblLayout and the rest use tblLayoutD; e.g. PlanNo 12 reads
        ' tblLayout and PlanNo 50 reads tblLayoutD.
        If L_W.PlanNo < 50 Then
            gcmd.CommandText = "select * from tblLayout "
        Else
            gcmd.CommandText = "select * from tblLayoutD "
        End If
        gdbRD = gcmd.ExecuteReader
        ' j records whether the table was empty; 1 triggers the default-setting branch once the
        ' reader is closed.
        If gdbRD.HasRows = False Then
            j = 1
        Else
            'レコードがある場合は読込み
            j = 0
            ' Each row overwrites every LayIni field, so if several rows exist the last one read
            ' wins; UpdateLayoutData leaves only one.
            While gdbRD.Read()
                LayIni.Mode0 = CShort(gdbRD("Mode0"))
                LayIni.Wide0 = CShort(gdbRD("Wide0"))
                LayIni.Heihgt0 = CShort(gdbRD("Heihgt0"))
                LayIni.CenterLeft0 = CShort(gdbRD("CenterLeft0"))
                LayIni.CenterTop0 = CShort(gdbRD("CenterTop0"))
                LayIni.Hanrei0 = CShort(gdbRD("Hanrei0"))
                LayIni.Moji0 = CShort(gdbRD("Moji0"))
                LayIni.Symbol = CShort(gdbRD("Symbol"))
                LayIni.Kiki = CShort(gdbRD("Kiki"))
                ' Direction values are read as text and converted with CIntSafty rather than
                ' CShort.
                LayIni.Direction0 = CIntSafty(gdbRD("Direction0").ToString)

                LayIni.Mode1 = CShort(gdbRD("Mode1"))
                LayIni.Wide1 = CShort(gdbRD("Wide1"))
                LayIni.Heihgt1 = CShort(gdbRD("Heihgt1"))
                LayIni.CenterLeft1 = CShort(gdbRD("CenterLeft1"))
                LayIni.CenterTop1 = CShort(gdbRD("CenterTop1"))
                LayIni.Hanrei1 = CShort(gdbRD("Hanrei1"))
                LayIni.Moji1 = CShort(gdbRD("Moji1"))
                LayIni.CostIni = CShort(gdbRD("CostIni"))
                LayIni.CostRun = CShort(gdbRD("CostRun"))
                ' A null CostPow falls back to 1, the same value the defaults use.
                If IsDBNull(gdbRD("CostPow")) = True Then
                    LayIni.CostPow = 1
                Else
                    LayIni.CostPow = CInt(gdbRD("CostPow"))
                End If

                LayIni.Bukken = CShort(gdbRD("Bukken"))
                LayIni.Pict = CShort(gdbRD("Pict"))
                LayIni.Direction1 = CIntSafty(gdbRD("Direction1").ToString)

            End While
        End If
        ' The reader must be closed before gcmd runs the next query, because the same command and
        ' reader variable are reused.
        gdbRD.Close()
        If j = 1 Then
            Dim intBgtype2 As Short = 0
            ' Runs only when no layout row exists: checks whether a background figure is
            ' registered for drawing type 2.
            gcmd.CommandText = "select * from tblZukei where ZukeiType='zktBackground' and ZumenType=2"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.HasRows = False Then
                intBgtype2 = 0
            Else
                'レコードがある場合は読込み
                While gdbRD.Read()
                    intBgtype2 = 1
                End While
            End If
            gdbRD.Close()

            ' Without such a background, LayIni keeps whatever values it already held; with one,
            ' fixed defaults are applied, and they are the same for both plan ranges.
            If intBgtype2 = 1 Then

                LayIni.Mode0 = 0
                If L_W.PlanNo < 50 Then
                    LayIni.Wide0 = 210
                    LayIni.Heihgt0 = 148
                    LayIni.CenterLeft0 = 200
                    LayIni.CenterTop0 = 180
                Else
                    LayIni.Wide0 = 210
                    LayIni.Heihgt0 = 148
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
                    LayIni.Wide1 = 210
                    LayIni.Heihgt1 = 148
                    LayIni.CenterLeft1 = 200
                    LayIni.CenterTop1 = 180
                Else
                    LayIni.Wide1 = 210
                    LayIni.Heihgt1 = 148
                    LayIni.CenterLeft1 = 200
                    LayIni.CenterTop1 = 180
                End If
                LayIni.Hanrei1 = 0
                LayIni.Moji1 = 5
                If L_W.PlanNo < 50 Then
                    LayIni.CostIni = 0
                    LayIni.CostRun = 0
                    LayIni.CostPow = 1
                Else
                    LayIni.CostIni = 0
                    LayIni.CostRun = 0
                    LayIni.CostPow = 1
                End If
                LayIni.Bukken = 1
                LayIni.Pict = 30
                LayIni.Direction1 = 1



            End If
        End If

    End Sub

    ''' <summary>
    ''' Replaces the table's contents with one row holding LayIni: delete everything, insert a row
    ''' carrying Mode0, then set every column. The UPDATE has no WHERE clause, and it reaches only
    ''' the new row because the delete leaves that row as the only one. Returns True once the final
    ''' update has run.
    ''' </summary>
    Public Function UpdateLayoutData() As Boolean

        UpdateLayoutData = False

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


        ' Values are concatenated as numbers, and the last field has no trailing comma.
        gcmd.CommandText = gcmd.CommandText & "Mode0=" & LayIni.Mode0 & ","
        gcmd.CommandText = gcmd.CommandText & "Wide0=" & LayIni.Wide0 & ","
        gcmd.CommandText = gcmd.CommandText & "Heihgt0=" & LayIni.Heihgt0 & ","
        gcmd.CommandText = gcmd.CommandText & "CenterLeft0=" & LayIni.CenterLeft0 & ","
        gcmd.CommandText = gcmd.CommandText & "CenterTop0=" & LayIni.CenterTop0 & ","
        gcmd.CommandText = gcmd.CommandText & "Hanrei0=" & LayIni.Hanrei0 & ","
        gcmd.CommandText = gcmd.CommandText & "Moji0=" & LayIni.Moji0 & ","
        gcmd.CommandText = gcmd.CommandText & "Symbol=" & LayIni.Symbol & ","
        gcmd.CommandText = gcmd.CommandText & "Kiki=" & LayIni.Kiki & ","
        gcmd.CommandText = gcmd.CommandText & "Direction0=" & LayIni.Direction0 & ","

        gcmd.CommandText = gcmd.CommandText & "Mode1=" & LayIni.Mode1 & ","
        gcmd.CommandText = gcmd.CommandText & "Wide1=" & LayIni.Wide1 & ","
        gcmd.CommandText = gcmd.CommandText & "Heihgt1=" & LayIni.Heihgt1 & ","
        gcmd.CommandText = gcmd.CommandText & "CenterLeft1=" & LayIni.CenterLeft1 & ","
        gcmd.CommandText = gcmd.CommandText & "CenterTop1=" & LayIni.CenterTop1 & ","
        gcmd.CommandText = gcmd.CommandText & "Hanrei1=" & LayIni.Hanrei1 & ","
        gcmd.CommandText = gcmd.CommandText & "Moji1=" & LayIni.Moji1 & ","
        gcmd.CommandText = gcmd.CommandText & "CostIni=" & LayIni.CostIni & ","
        gcmd.CommandText = gcmd.CommandText & "CostRun=" & LayIni.CostRun & ","
        gcmd.CommandText = gcmd.CommandText & "Bukken=" & LayIni.Bukken & ","
        gcmd.CommandText = gcmd.CommandText & "Pict=" & LayIni.Pict & ","
        gcmd.CommandText = gcmd.CommandText & "CostPow=" & LayIni.CostPow & ","
        gcmd.CommandText = gcmd.CommandText & "Direction1=" & LayIni.Direction1


        gcmd.ExecuteNonQuery()
        UpdateLayoutData = True


    End Function
    ''' <summary>
    ''' Returns through strKoumokuID the KoumokuIDs of the current drawing (type 2) in LevelNo
    ''' order, trimmed and comma-joined; e.g. rows " A" and "B" give "A,B". With no rows it stays
    ''' empty.
    ''' </summary>
    Public Sub ReadSortData(ByRef strKoumokuID As String)

        Dim i As Short
        Dim intZumenType As Short
        intZumenType = 0
        i = 0
        strKoumokuID = ""

        intZumenType = 2

        gcmd.CommandText = "SELECT * from tblSortLevel  WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & intZumenType & " ORDER BY LevelNo"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            'レコードがない場合
        Else
            'レコードがある場合は読込み
            While gdbRD.Read()
                If i > 0 Then
                    strKoumokuID = strKoumokuID & ","
                End If
                strKoumokuID = strKoumokuID & Trim(gdbRD("KoumokuID").ToString)
                i = i + 1
            End While
        End If
        'クローズ
        gdbRD.Close()


    End Sub
    ''' <summary>
    ''' Rewrites the sort levels of the current drawing from a comma-separated list, the format
    ''' ReadSortData produces.
    ''' </summary>
    Public Sub UpdateSortData(ByRef strKoumokuID As String)

        Dim strData() As String = {}
        Dim intZumenType As Short = 0

        Dim i As Short
        i = 0
        strData = strKoumokuID.Split(",")

        intZumenType = 2
        'Delete All
        gcmd.CommandText = "delete from tblSortLevel WHERE ZumenID=" & L_W.ZumenID & " AND ZumenType=" & intZumenType
        ' Existing levels are deleted first, so the new list fully replaces them.
        gcmd.ExecuteNonQuery()

        ' A list holding only SLevel_0 means no sorting: the old rows are already gone, so nothing
        ' is inserted.
        If strData.Length = 1 Then
            If strData(0) = "SLevel_0" Then Exit Sub
        End If

        ' Each item gets LevelNo i+1, so "A,B" becomes levels 1 and 2. The key is bound as a
        ' parameter, while the numeric fields are concatenated into the text.
        For i = 0 To strData.Length - 1
            gcmd.CommandText = "INSERT INTO tblSortLevel values(" & L_W.ZumenID & "," & intZumenType & "," & i + 1 & ",?)"
            ' Parameters are cleared before and after each insert so the placeholder never picks
            ' up a value left from the previous item.
            gcmd.Parameters.Clear()
            gcmd.Parameters.AddWithValue("@KoumokuID", strData(i))
            gcmd.ExecuteNonQuery()
            gcmd.Parameters.Clear()
        Next
    End Sub

End Module
