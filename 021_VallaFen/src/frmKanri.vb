' Lets the user tick which of the 17 KanriOut entries to export and saves that choice. It then
' asks frmSelect for a period and an order, loads the project list into flexKanri through
' GetBukken, and keeps the rows whose edit date lies in the period. Those rows are sorted, and
' cmdOut_Click writes a header of ticked names followed by one quoted line per row to a chosen
' file. KanriData supplies each row's 17 values from the grid and then from the project's own
' database, which it opens and closes per row. Both steps index mintOut_OnOff by KanriOut
' position.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

''' <summary>
''' 件名管理表出力: writes the project management list, one line per saved project, as a
''' comma-separated file. The columns are the KanriOut entries ticked in lstOut (kept in
''' KanriOutSetting.DAT through KanriOutSet); the period and the order come from frmSelect.
''' </summary>
Friend Class frmKanri
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Period set by frmSelect: 8 characters yyyyMMdd, an unset part left as blanks ("" = none).
    ''' </summary>
    Public gstrYYYYMMDD1 As String = ""
    Public gstrYYYYMMDD2 As String = ""
    ''' <summary>
    ''' 0 管理番号順, 1 編集日順.
    ''' </summary>
    Public gintOptOrder As Short = 0
    ''' <summary>
    ''' One on/off value (1/0) per KanriOut entry; all on until KanriOutSetting.DAT says otherwise.
    ''' </summary>
    Public mintOut_OnOff() As Short = {1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1, 1}

    ''' <summary>
    ''' Copies the saved column choice into mintOut_OnOff and mirrors it on lstOut's ticks, so
    ''' lstOut must already hold at least 17 items.
    ''' </summary>
    Private Sub frmKanri_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim strFlg() As String
        Dim intIdx As Short

        Me.KeyPreview = True
        flexKanri.Cols.Count = 8

        ' A shorter or unreadable setting leaves the remaining entries on.
        Call KanriOutSet(0)
        strFlg = Split(mstrKanriOutData, ",")
        For intIdx = 0 To 16
            ' CIntSafty turns each saved entry into a number, and anything but 1 unticks the
            ' column: a saved "1,0,1" ticks entries 0 and 2, unticks 1 and leaves 3 to 16 ticked.
            If intIdx <= UBound(strFlg) Then mintOut_OnOff(intIdx) = CIntSafty(strFlg(intIdx))
            lstOut.SetItemChecked(intIdx, mintOut_OnOff(intIdx) = 1)
        Next
    End Sub

    Private Sub cmdExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExit.Click
        Me.Close()
    End Sub

    Private Sub cmdOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOut.Click
        Dim intIdx As Short
        Dim intRow As Short
        Dim intFnOut As Short
        Dim intCnt As Short
        Dim strFrom As String
        Dim strTo As String
        Dim strDate As String
        Dim strLine As String
        Dim strData(16) As String
        Dim lstRows As New List(Of Short)

        ' The choice is rebuilt from the ticks as seventeen comma-separated 1/0 values and saved
        ' before any check, so it is stored even when the checks below stop the output.
        mstrKanriOutData = ""
        For intIdx = 0 To 16
            mintOut_OnOff(intIdx) = IIf(lstOut.GetItemChecked(intIdx), 1, 0)
            If intIdx > 0 Then mstrKanriOutData = mstrKanriOutData & ","
            mstrKanriOutData = mstrKanriOutData & mintOut_OnOff(intIdx)
        Next
        Call KanriOutSet(1)

        If lstOut.CheckedItems.Count = 0 Then
            MsgBox("出力する項目が指定されていません。", MsgBoxStyle.Exclamation, Me.Text)
            lstOut.Focus()
            Exit Sub
        End If

        '期間・並び順の指定
        If frmSelect.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            frmSelect.Dispose()
            Exit Sub
        End If
        ' The dialog is disposed on both paths, so the next click builds a new frmSelect, which
        ' sets gstrYYYYMMDD1, gstrYYYYMMDD2 and gintOptOrder again.
        frmSelect.Dispose()

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' GetBukken fills flexKanri and returns False when there is nothing to list. The loop
        ' below takes rows from 1 on as projects, and the cursor is reset before the message.
        If Not GetBukken(flexKanri) Then
            Me.Cursor = System.Windows.Forms.Cursors.Default
            MsgBox("データは一件も有りません。", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        ' An unset part of the period is open: blanks read as 0 at the start and 9 at the end.
        strFrom = Replace(Trim(gstrYYYYMMDD1) & Space(8 - Len(Trim(gstrYYYYMMDD1))), " ", "0")
        ' Example: an end with only year and month filled, YYYYMM plus two blanks, becomes
        ' YYYYMM99, so every day of that month passes. An empty start becomes 00000000 and an
        ' empty end 99999999.
        strTo = Replace(gstrYYYYMMDD2 & Space(8 - Len(gstrYYYYMMDD2)), " ", "9")
        For intRow = 1 To flexKanri.Rows.Count - 1
            ' The edit date is compared as text after removing slashes and cutting it to 8
            ' characters, which drops anything after the day. A row with no edit date gives an
            ' empty string, which is below any start value and so is never included.
            strDate = Replace(Trim("" & flexKanri.Item(intRow, KenIndex.mcintKenIdx_EditDate)), "/", "")
            If Len(strDate) > 8 Then strDate = Strings.Left(strDate, 8)
            If strDate >= strFrom And strDate <= strTo Then lstRows.Add(intRow)
        Next
        ' Both orders compare the raw grid text ordinally, character by character, so values of
        ' different length sort by their characters, e.g. 10 before 9. The edit-date order uses
        ' the text as shown, slashes included.
        If gintOptOrder = 1 Then
            lstRows.Sort(Function(a, b) String.Compare("" & flexKanri.Item(a, KenIndex.mcintKenIdx_EditDate), "" & flexKanri.Item(b, KenIndex.mcintKenIdx_EditDate), StringComparison.Ordinal))
        Else
            lstRows.Sort(Function(a, b) String.Compare("" & flexKanri.Item(a, KenIndex.mcintKenIdx_KanriNo), "" & flexKanri.Item(b, KenIndex.mcintKenIdx_KanriNo), StringComparison.Ordinal))
        End If
        Me.Cursor = System.Windows.Forms.Cursors.Default

        If lstRows.Count = 0 Then
            MsgBox("指定した期間のデータは有りません。", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If

        ' Cancelling the save dialog ends here with no file written and no message.
        With SaveFileDialog1
            .Filter = "件名管理表（*.csv)|*.csv"
            .FileName = "Kanri"
            .InitialDirectory = My.Application.Info.DirectoryPath
            If .ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With

        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        intFnOut = FreeFile()
        ' LockReadWrite keeps other processes from opening the file while it is written, and
        ' Output mode replaces an existing file of that name.
        FileOpen(intFnOut, SaveFileDialog1.FileName, OpenMode.Output, OpenAccess.Write, OpenShare.LockReadWrite)
        strLine = ""
        For intIdx = 0 To 16
            ' The header holds the ticked lstOut item texts, unquoted, in KanriOut order.
            If mintOut_OnOff(intIdx) = 1 Then strLine = strLine & IIf(strLine = "", "", ",") & lstOut.Items(intIdx).ToString
        Next
        PrintLine(intFnOut, strLine)

        For Each intRow In lstRows
            ' The same strData array is reused for every row; KanriData clears it first, so no
            ' value carries over from the previous project.
            Call KanriData(intRow, strData)
            strLine = ""
            For intIdx = 0 To 16
                ' Each ticked value is wrapped in double quotes with any quote inside removed, so
                ' a comma in a value stays in one field: He said "x", y is written as "He said x,
                ' y".
                If mintOut_OnOff(intIdx) = 1 Then strLine = strLine & IIf(strLine = "", "", ",") & Chr(34) & Replace(strData(intIdx), Chr(34), "") & Chr(34)
            Next
            PrintLine(intFnOut, strLine)
            ' intCnt counts data lines only, not the header, and is shown in the closing message.
            intCnt = intCnt + 1
        Next
        FileClose(intFnOut)
        Me.Cursor = System.Windows.Forms.Cursors.Default

        MsgBox("件名管理表を出力しました。（" & intCnt & "件）", MsgBoxStyle.Information, Me.Text)
    End Sub

    ''' <summary>
    ''' Fills strData (indexed by KanriOut) for grid row intRow: the list columns, then the
    ''' project's own tables and its estimate total (Get_Kakaku, which prices by L_W.PlanNo).
    ''' A project whose database cannot be read keeps the list columns only.
    ''' </summary>
    Private Sub KanriData(ByVal intRow As Short, ByRef strData() As String)
        ' All 17 entries are emptied first because the caller passes the same array for every row.
        Dim intIdx As Short

        For intIdx = 0 To 16
            strData(intIdx) = ""
        Next
        strData(KanriOut.KanriNo) = Trim("" & flexKanri.Item(intRow, KenIndex.mcintKenIdx_KanriNo))
        strData(KanriOut.EditDate) = Trim("" & flexKanri.Item(intRow, KenIndex.mcintKenIdx_EditDate))
        strData(KanriOut.Kenmei) = RTrim("" & flexKanri.Item(intRow, KenIndex.mcintKenIdx_Kenmei))
        strData(KanriOut.PlanName) = Trim("" & flexKanri.Item(intRow, KenIndex.mcintKenIdx_PlanName))
        L_W.PlanNo = CIntSafty("" & flexKanri.Item(intRow, KenIndex.mcintKenIdx_PlanNo))

        ' Any failure from here skips the remaining reads: fields filled before it stay in strData
        ' and the rest stay empty.
        Try
            Call OpenMstDB()
            Call OpenKenDB(strData(KanriOut.KanriNo), gIni.strDataFolder)

            gcmd.CommandText = "SELECT * FROM tblBukken"
            gdbRD = gcmd.ExecuteReader
            ' Each row of tblBukken overwrites these fields, so the last row read wins, and an
            ' empty table leaves them empty.
            Do While gdbRD.Read()
                strData(KanriOut.Client) = Trim(gdbRD("Sesyu").ToString)
                strData(KanriOut.Siten) = Trim(gdbRD("Siten").ToString)
                strData(KanriOut.Tantou) = Trim(gdbRD("Tantou").ToString)
                strData(KanriOut.Tel) = Trim(gdbRD("Tel").ToString)
                strData(KanriOut.Fax) = Trim(gdbRD("Fax").ToString)
                strData(KanriOut.Address) = Trim(gdbRD("Address").ToString)
                strData(KanriOut.Person) = Trim(gdbRD("Person").ToString)
                strData(KanriOut.Eigyou) = Trim(gdbRD("Eigyou").ToString)
                strData(KanriOut.Busyo) = Trim(gdbRD("Busyo").ToString)
            Loop
            gdbRD.Close()
            '見積書の宛先
            gcmd.CommandText = "SELECT * FROM tblMituAite ORDER BY RecNo"
            gdbRD = gcmd.ExecuteReader
            ' Only the first addressee by RecNo is used.
            If gdbRD.Read() Then strData(KanriOut.Kaisya) = Trim(gdbRD("Aite").ToString)
            gdbRD.Close()
            gcmd.CommandText = "SELECT * FROM tblBukken3"
            gdbRD = gcmd.ExecuteReader
            If gdbRD.Read() Then strData(KanriOut.Comment) = Trim(gdbRD("ken_Comment").ToString)
            gdbRD.Close()

            ' Str puts a leading space before a non-negative number, for example " 1234", which
            ' Trim removes.
            strData(KanriOut.Estimate) = Trim(Str(Get_Kakaku()))
        Catch ex As Exception
        End Try

        ' Cleanup runs whether or not the reads failed: the reader is closed if it is still open,
        ' then the connection is closed.
        If Not gdbRD Is Nothing AndAlso Not gdbRD.IsClosed Then gdbRD.Close()
        If gcnDatabase.State = ConnectionState.Open Then
            gcnDatabase.Close()
            ' When the closed connection is the project database, the folder's last-write time is
            ' set to gdtKenFolderUpdate after the close, so it is the last change made here. A
            ' failure to set it is ignored.
            If gstrTargetKenDataSource = gcnDatabase.DataSource Then
                Try
                    System.IO.Directory.SetLastWriteTime(gstrTargetKenFolder, gdtKenFolderUpdate)
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub
End Class
