' Shows a read-only grid of equipment product numbers taken from the project database, and lets
' the user open or bulk-download each product's specification drawing PDF from a web service. Load
' builds the grid and sets Tag to "Initialize". The first Activated clears that flag, fills the
' grid through ReadRoomKikiData, and closes the form when there are no rows or no network.
' ReadRoomKikiData builds rows from one of two table layouts chosen by L_W.PlanNo, looks up each
' row's drawing file name, drops rows without a product number, then sorts and merges runs of
' equal numbers. The click handlers and cmdOK work only on the grid's cells, which act as the
' form's data store.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Public Class frmWebZumen

    ''' <summary>
    ''' Column positions in flexKiki, 0 through 12. ReadRoomKikiData also writes by literal index
    ''' (2, 3, 7, 8, 10, 11), and several loops run 0 To 12, so members must not be reordered or
    ''' added without updating those places.
    ''' </summary>
    Private Enum KikiIndex
        S_FLG = 0
        Chk
        Hinban
        Hinname
        Floor
        RoomName
        Daisu
        KikiType_0
        KikiType_1
        RoomID
        RoomIDSub
        KikiFlg
        ZumenName
    End Enum

    Private Sub InitilizeControls()

        With flexKiki
            ' One header row. ReadRoomKikiData resets the count to 1 before adding data rows.
            .Rows.Count = 2
            .Cols.Count = 13
            .Rows.Fixed = 1
            .Cols.Fixed = 0

            .SetData(0, KikiIndex.S_FLG, "処理")
            .SetData(0, KikiIndex.Chk, "選択")
            .SetData(0, KikiIndex.Hinban, "品番")
            .SetData(0, KikiIndex.Hinname, "品名")
            .SetData(0, KikiIndex.Floor, "階")
            .SetData(0, KikiIndex.RoomName, "部屋名")
            ' Widths are multiples of lblDummy's width, so columns scale with that label rather
            ' than with fixed pixel counts.
            .Cols(KikiIndex.S_FLG).WidthDisplay = lblDummy.Width * 3
            .Cols(KikiIndex.Chk).WidthDisplay = lblDummy.Width * 3
            .Cols(KikiIndex.Hinban).WidthDisplay = lblDummy.Width * 8
            .Cols(KikiIndex.Hinname).WidthDisplay = lblDummy.Width * 18
            .Cols(KikiIndex.Floor).WidthDisplay = lblDummy.Width * 4
            .Cols(KikiIndex.RoomName).WidthDisplay = lblDummy.Width * 5

            .SetData(0, KikiIndex.Daisu, "台数")
            .SetData(0, KikiIndex.KikiType_0, "常時")
            .SetData(0, KikiIndex.KikiType_1, "局所")
            .SetData(0, KikiIndex.RoomID, "RoomID")
            .SetData(0, KikiIndex.RoomIDSub, "RoomIDSub")
            .SetData(0, KikiIndex.KikiFlg, "KikiFlg")
            .SetData(0, KikiIndex.ZumenName, "図面ﾌｧｲﾙ名")
            ' These columns are hidden with zero width but still carry values that the loading
            ' passes copy between rows. ZumenName stays visible because clicking it opens the
            ' drawing.
            .Cols(KikiIndex.Daisu).WidthDisplay = 0
            .Cols(KikiIndex.KikiType_0).WidthDisplay = 0
            .Cols(KikiIndex.KikiType_1).WidthDisplay = 0
            .Cols(KikiIndex.RoomID).WidthDisplay = 0
            .Cols(KikiIndex.RoomIDSub).WidthDisplay = 0
            .Cols(KikiIndex.KikiFlg).WidthDisplay = 0

            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None

            ' A Boolean column holds the True/False values that the Click, cmdSelect and cmdOK
            ' handlers test and toggle.
            .Cols(KikiIndex.Chk).DataType = GetType(System.Boolean)
            .Cols(KikiIndex.Hinban).DataType = GetType(System.String)
            .Cols(KikiIndex.Hinname).DataType = GetType(System.String)
            .Cols(KikiIndex.Floor).DataType = GetType(System.String)
            .Cols(KikiIndex.RoomName).DataType = GetType(System.String)

            Dim i As Short
            ' Header-click sorting is turned off because the merged ranges built in
            ' ReadRoomKikiData refer to fixed row numbers, and a user sort would misalign them.
            For i = 0 To 12
                .Cols(i).AllowSorting = False
            Next i
        End With
    End Sub

    Private Sub frmWebZumen_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Activated fires every time the form regains focus. The Tag check limits loading to the
        ' first activation, which happens after Load has built the grid.
        If Me.Tag = "Initialize" Then
            Me.Tag = ""

            lblKanri.Text = L_W.KanriNo
            lblKenName.Text = L_W.Kenmei

            Call ReadRoomKikiData()
            ' A count of 1 means only the header row is left, so there is nothing to show.
            If flexKiki.Rows.Count = 1 Then
                MsgBox("機器データがありません。", , "製品仕様図ダウンロード")
                Me.Close()
                Exit Sub
            End If

            flexKiki.Focus()
            ' The network is checked after loading because both viewing and downloading need the
            ' web service. The form closes if it is unreachable.
            If My.Computer.Network.IsAvailable Then
            Else
                MsgBox("インターネットに接続できません。" & vbCrLf & "製品仕様図の表示、ﾀﾞｳﾝﾛｰﾄﾞができません。", MsgBoxStyle.Critical, "製品仕様図ダウンロード")
                Me.Close()
            End If

        Else

        End If

    End Sub


    Private Sub frmWebZumen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' This marker makes the first Activated do the data loading.
        Me.Tag = "Initialize"

        Call InitilizeControls()

    End Sub

    '
    '   部屋・機器データ読み込み
    '           
    Public Sub ReadRoomKikiData()

        Dim r As String
        Dim i, j, k, m, cnt As Short
        Dim work As String

        ' Clears all data rows but keeps the header, so a repeat call starts empty.
        flexKiki.Rows.Count = 1
        ' Below 50, rows are built per room from tblRoom, tblHinban and tblBuzai. Otherwise they
        ' come straight from tblBuzaiK without floor or room columns.
        If L_W.PlanNo < 50 Then

            '電算帳票の場合、2011/9/22.

            gcmd.CommandText = "select * from tblRoom where ZumenID<9 order by SeqNumber"
            ' gcmd and gdbRD are shared, so every reader is closed before the next ExecuteReader
            ' on them.
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
            Else
                Do While gdbRD.Read

                    ' Each room gets one row with its floor, name, ID and type flags. Product
                    ' columns stay empty until the passes below fill them.
                    flexKiki.Rows.Add()
                    k = flexKiki.Rows.Count - 1
                    flexKiki.SetData(k, KikiIndex.Floor, gdbRD("Floor"))
                    flexKiki.SetData(k, KikiIndex.RoomName, gdbRD("RoomName"))
                    flexKiki.SetData(k, KikiIndex.RoomID, gdbRD("RoomID"))

                    flexKiki.SetData(k, KikiIndex.KikiType_0, gdbRD("KikiType_0"))
                    flexKiki.SetData(k, KikiIndex.KikiType_1, gdbRD("KikiType_1"))

                Loop
            End If
            gdbRD.Close()

            ' With no rooms there is nothing to query, look up or merge.
            If flexKiki.Rows.Count = 1 Then Exit Sub

            ' ブースになる機器を追加する。使用する帳票識別は２（ブースの設計根拠）
            k = flexKiki.Rows.Count - 1
            Dim rID As Long
            Dim SerchKikiType As Short
            ' The i <= k test is made on every pass, and k grows as rows are inserted, so every
            ' row is processed.
            i = 1
            Do While i <= k
                ' The first usable item of a room fills the room's own row. Each later item goes
                ' into a copy of that row inserted just below it.
                cnt = 0 '0=機器を追加していない 1=追加した
                rID = flexKiki.GetData(i, KikiIndex.RoomID)
                gcmd.CommandText = "SELECT * FROM tblHinban WHERE RoomID=" & rID _
                     & " AND RoomIDSub<>99"
                gdbRD = gcmd.ExecuteReader
                If Not gdbRD.HasRows Then
                Else
                    Do While gdbRD.Read
                        '機器を追加("#"の機器は除く)
                        If gdbRD("Hinban") <> "" And gdbRD("Hinban") <> "#" Then

                            '最初の１との機器のみ
                            If cnt > 0 Then
                                'ROOMでブースになる機器は件名書き込み行の１行下に挿入する
                                i = i + 1
                                flexKiki.Rows.Insert(i)
                                k = k + 1
                                For col As Short = 0 To 12
                                    flexKiki.SetData(i, col, flexKiki.GetData(i - 1, col))
                                Next
                            End If
                            work = gdbRD("Hinban").ToString
                            r = GetHinban_P(work)
                            ' Literal columns 2, 3, 10 and 11 are Hinban, Hinname, RoomIDSub and
                            ' KikiFlg. A room whose items are all empty or "#" keeps a blank
                            ' Hinban and is removed later.
                            flexKiki.SetData(i, 2, r)
                            flexKiki.SetData(i, 3, gdbRD("HinName"))
                            flexKiki.SetData(i, 10, gdbRD("RoomIDSub"))
                            flexKiki.SetData(i, 11, gdbRD("KikiFlg"))

                            ' Exactly one of KikiType_0 and KikiType_1 is set to 1, replacing the
                            ' values read from tblRoom. The next pass uses KikiType_1 as its
                            ' KikiType filter.
                            If gdbRD("KikiType") = 0 Then
                                flexKiki.SetData(i, 7, 1)
                                flexKiki.SetData(i, 8, 0)
                            Else
                                flexKiki.SetData(i, 7, 0)
                                flexKiki.SetData(i, 8, 1)
                            End If
                            cnt = cnt + 1
                        End If
                    Loop
                End If
                gdbRD.Close()
                ' Moves past the current row and any rows just inserted for it.
                i = i + 1
            Loop

            ' The second pass covers every row from the first pass, including inserted ones. It
            ' matches tblBuzai on room, sub-room and the 0/1 KikiType_1 flag.
            k = flexKiki.Rows.Count - 1
            i = 1
            Do While i <= k
                cnt = 0 '0=機器を追加していない 1=追加した
                rID = flexKiki.GetData(i, KikiIndex.RoomID)
                Dim srID As Long = flexKiki.GetData(i, KikiIndex.RoomIDSub)
                SerchKikiType = flexKiki(i, KikiIndex.KikiType_1)
                gcmd.CommandText = "SELECT * FROM tblBuzai WHERE RoomID=" & rID _
                     & " AND RoomIDSub=" & srID _
                     & " AND KikiType=" & SerchKikiType
                gdbRD = gcmd.ExecuteReader
                If Not gdbRD.HasRows Then
                Else
                    Do While gdbRD.Read
                        '機器を追加("#"の機器は除く)
                        If gdbRD("HinbanB") <> "" And gdbRD("HinbanB") <> "#" Then
                            ' Every usable part becomes a new row below the current one. Only
                            ' Hinban and Hinname are overwritten, so room, sub-room, KikiFlg and
                            ' type flags are inherited. Because i moves onto each inserted row,
                            ' those rows are not queried again.
                            i = i + 1
                            flexKiki.Rows.Insert(i)
                            k = k + 1
                            For col As Short = 0 To 12
                                flexKiki.SetData(i, col, flexKiki.GetData(i - 1, col))
                            Next
                            work = gdbRD("HinbanB").ToString
                            Dim hinban As String = GetHinban_P(work)
                            flexKiki.SetData(i, 2, hinban)
                            flexKiki.SetData(i, 3, gdbRD("HinName"))
                            cnt = cnt + 1
                        End If
                    Loop
                End If
                gdbRD.Close()
                i = i + 1
            Loop


        Else
            '原紙の場合、2011/9/22.
            gcmd.CommandText = "SELECT * FROM tblBuzaiK WHERE RoomID<>300 ORDER BY RoomID,Syu"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
            Else
                i = 1
                Do While gdbRD.Read
                    ' r first serves as a skip flag (0 keeps the record) and then holds the
                    ' converted product number.
                    r = 0
                    If IsDBNull(gdbRD("HinbanB")) = True Then
                        '2014/09/25
                        'ex)tblBuzaiに部屋外機種が登録されている場合に
                        '   ﾌｪｲｽに表示してしまうため除外する
                        r = 1
                    ElseIf gdbRD("RoomID") < 300 Then
                        '室内機
                        Dim KikiSyu = gdbRD("Syu")
                        ' Below RoomID 300, only Syu 1, 8 or 11 are kept. For example, RoomID 120
                        ' with Syu 8 is kept, and with Syu 3 it is skipped. At 300 or above, any
                        ' non-blank HinbanB is kept.
                        Select Case KikiSyu
                            Case 1, 8, 11
                            Case Else
                                r = 1
                        End Select
                    ElseIf Trim(gdbRD("HinbanB")) = "" Then
                        '部屋外機以外で品番がない場合
                        r = 1
                    End If
                    If r = 0 Then
                        flexKiki.Rows.Add()
                        ' i always points at the row just added. Floor and room name stay empty in
                        ' this layout.
                        i = flexKiki.Rows.Count - 1

                        work = gdbRD("HinbanB").ToString
                        r = GetHinban_P(work)
                        flexKiki.Item(i, KikiIndex.Hinban) = r  '品番
                        If IsDBNull(gdbRD("HinName")) = False Then
                            flexKiki.Item(i, KikiIndex.Hinname) = gdbRD("HinName") '品名
                        End If
                        flexKiki.Item(i, KikiIndex.Daisu) = gdbRD("Daisu") '台数
                        flexKiki.Item(i, KikiIndex.KikiFlg) = gdbRD("Syu")
                        cnt = cnt + 1
                    End If
                Loop
            End If
            gdbRD.Close()

        End If


        ' Skips the drawing lookup, sort and merge when no rows were produced.
        If flexKiki.Rows.Count = 1 Then
            Exit Sub
        End If

        '図面ﾌｧｲﾙ名(Hinban.PDF)を設定
        Dim KSyu As String
        Dim ZumenName As String
        For i = 1 To (flexKiki.Rows.Count - 1)
            KSyu = flexKiki(i, KikiIndex.Hinban)
            ' The single ? placeholder is filled by the one parameter added next. Clearing before
            ' and after keeps the shared command free of values from another row.
            gcmdMst.CommandText = "SELECT * FROM MstHin0New " & "WHERE Hinban=?"
            gcmdMst.Parameters.Clear()
            gcmdMst.Parameters.AddWithValue("@Hinban", KSyu)
            gdbRD = gcmdMst.ExecuteReader
            If Not gdbRD.HasRows Then
            Else
                ' Only the first matching master record is used. With no match the cell stays
                ' empty, and the click and download handlers then treat the row as having no
                ' drawing.
                Do While gdbRD.Read
                    flexKiki.SetData(i, KikiIndex.ZumenName, gdbRD("Zumen").ToString)
                    Exit Do
                Loop
            End If
            gdbRD.Close()
            gcmdMst.Parameters.Clear()
        Next

        '空品番行を削除
        '後の処理でソートすると同じ品番が連続して並らず結果、マージフらねがかからない
        For i = (flexKiki.Rows.Count - 1) To 1 Step -1
            ' The loop runs from the bottom up so RemoveItem does not shift rows not yet visited.
            ' Blank rows come from rooms that got no product.
            If Trim(flexKiki(i, KikiIndex.Hinban)) = "" Then
                flexKiki.RemoveItem(i)
            End If
        Next

        '品番をソート
        flexKiki.Sort(C1.Win.C1FlexGrid.SortFlags.Ascending Or C1.Win.C1FlexGrid.SortFlags.IgnoreCase, KikiIndex.Hinban)

        '品番をマージ (空品番が連続して検索されないよう除外している)
        flexKiki.AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
        Dim ZumenHin As String = ""
        For i = 1 To (flexKiki.Rows.Count - 1)
            ' Run tracking: j is the first row and m the last row of the current run of equal
            ' Hinban values. Example: Hinban A, A, B in rows 1 to 3. Row 1 starts the run j=1,
            ' m=1. Row 2 extends it to m=2. Row 3 merges rows 1 to 2 and starts j=3, m=3.
            If flexKiki(i, KikiIndex.Hinban) = ZumenHin Then
                m = i
            Else
                ' Runs of a single row (j=m) are not merged, and j=0 means no run has started yet.
                If j > 0 And j <> m Then
                    Dim Rng As C1.Win.C1FlexGrid.CellRange
                    ' Only columns 0, 1, 2, 3 and 12 are merged, so status, checkbox, number, name
                    ' and file name show once per product. The other columns stay per row.
                    Rng = flexKiki.GetCellRange(j, 0, m, 0)
                    flexKiki.MergedRanges.Add(Rng)
                    Rng = flexKiki.GetCellRange(j, 1, m, 1)
                    flexKiki.MergedRanges.Add(Rng)
                    Rng = flexKiki.GetCellRange(j, 2, m, 2)
                    flexKiki.MergedRanges.Add(Rng)
                    Rng = flexKiki.GetCellRange(j, 3, m, 3)
                    flexKiki.MergedRanges.Add(Rng)
                    Rng = flexKiki.GetCellRange(j, 12, m, 12)
                    flexKiki.MergedRanges.Add(Rng)
                End If
                j = i
                m = i
            End If
            ZumenHin = flexKiki(i, KikiIndex.Hinban)
        Next
        ' Closes the last run, which the loop only closes when a different number follows it.
        If j > 0 And j <> m Then
            Dim Rng As C1.Win.C1FlexGrid.CellRange
            Rng = flexKiki.GetCellRange(j, 0, m, 0)
            flexKiki.MergedRanges.Add(Rng)
            Rng = flexKiki.GetCellRange(j, 1, m, 1)
            flexKiki.MergedRanges.Add(Rng)
            Rng = flexKiki.GetCellRange(j, 2, m, 2)
            flexKiki.MergedRanges.Add(Rng)
            Rng = flexKiki.GetCellRange(j, 3, m, 3)
            flexKiki.MergedRanges.Add(Rng)
            Rng = flexKiki.GetCellRange(j, 12, m, 12)
            flexKiki.MergedRanges.Add(Rng)
        End If

        ' Selects the whole first data row so the form opens with a current row for cmdDisplay.
        flexKiki.Row = 1
        flexKiki.RowSel = 1
        flexKiki.Col = 0
        flexKiki.ColSel = flexKiki.Cols.Count - 1

    End Sub

    Private Sub flexKiki_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexKiki.BeforeEdit
        '内容の編集を禁止します
        e.Cancel = True
    End Sub

    Private Sub flexKiki_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexKiki.Click
        Dim i, j As Short
        Dim Row As Short
        Dim Hin As String
        Dim url As String

        Select Case flexKiki.Col
            Case KikiIndex.Chk
                ' MouseRow is the row under the pointer. Header clicks are ignored.
                Row = flexKiki.MouseRow
                If Row < flexKiki.Rows.Fixed Then Exit Select
                Hin = Trim(flexKiki(Row, KikiIndex.Hinban))
                ' All rows sharing the clicked row's trimmed product number get the opposite of
                ' its current check value, so a merged run acts as one checkbox.
                If flexKiki(flexKiki.MouseRow, KikiIndex.Chk) = True Then
                    For i = 1 To flexKiki.Rows.Count - 1
                        If Hin = Trim(flexKiki(i, KikiIndex.Hinban)) Then
                            flexKiki(i, 1) = False
                        End If
                    Next i
                Else
                    For i = 1 To flexKiki.Rows.Count - 1
                        If Hin = Trim(flexKiki(i, KikiIndex.Hinban)) Then
                            flexKiki(i, 1) = True
                        End If
                    Next i
                End If
            Case KikiIndex.ZumenName

                ' The drawing file name is appended to the service address, and Process.Start
                ' hands the address to the system's default handler.
                If flexKiki(flexKiki.Row, KikiIndex.ZumenName) Is DBNull.Value Then
                    url = ""
                Else
                    url = flexKiki(flexKiki.Row, KikiIndex.ZumenName)
                End If
                If url <> "" Then
                    Try
                        System.Diagnostics.Process.Start("https://material.example/material/?img=" & url)
                    Catch ex As Exception
                        MsgBox("製品仕様図の表示ができません。" & vbCrLf & "PDFﾌｧｲﾙを表示できるｱﾌﾟﾘｹｰｼｮﾝがみつかりません。", MsgBoxStyle.Critical, "製品仕様図ダウンロード")
                    Finally
                    End Try

                End If
        End Select

    End Sub

    Private Sub cmdSelect_Click(ByVal Sender As Object, ByVal e As System.EventArgs) Handles cmdSelect_0.Click, cmdSelect_1.Click
        Dim SelectSyoku As Short
        Dim i As Short

        ' Both buttons share this handler and are told apart by control name. Name 0 checks every
        ' row and name 1 unchecks every row.
        Select Case Sender.name
            Case "cmdSelect_0"
                SelectSyoku = 0
            Case "cmdSelect_1"
                SelectSyoku = 1
        End Select

        flexKiki.Col = KikiIndex.Chk
        For i = 1 To (flexKiki.Rows.Count - 1)
            If SelectSyoku = 0 Then
                flexKiki.SetData(i, KikiIndex.Chk, True)
            Else
                flexKiki.SetData(i, KikiIndex.Chk, False)
            End If

        Next i
        Exit Sub

    End Sub

    Private Sub cmdCls_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub flexKiki_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles flexKiki.MouseMove


    End Sub

    '
    '～製品仕様図表示
    '
    Private Sub cmdDisplay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDisplay.Click

        Dim str As String = flexKiki(flexKiki.Row, KikiIndex.ZumenName)
        ' Opens the current row's drawing the same way as a click in the ZumenName column.
        If str <> "" Then
            Try
                System.Diagnostics.Process.Start("https://material.example/material/?img=" & str)
            Catch ex As Exception
                MsgBox("製品仕様図の表示ができません。" & vbCrLf & "PDFﾌｧｲﾙを表示できるｱﾌﾟﾘｹｰｼｮﾝがみつかりません。", MsgBoxStyle.Critical, "製品仕様図ダウンロード")
            Finally
            End Try
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim i, j As Short

        Dim SelectFlg As Short
        SelectFlg = 0
        ' At least one checked row is needed before the network check and the confirmation prompt.
        For i = 1 To (flexKiki.Rows.Count - 1)
            If flexKiki(i, KikiIndex.Chk) = True Then
                SelectFlg = 1
                Exit For
            End If
        Next
        If SelectFlg = 0 Then
            MsgBox("出力するデータが指定されていません。", MsgBoxStyle.Critical, "製品仕様図ダウンロード")
            Exit Sub
        End If

        If My.Computer.Network.IsAvailable Then
        Else
            MsgBox("インターネットに接続できません。" & vbCrLf & "製品仕様図はダウンロードできません。", MsgBoxStyle.Critical, "製品仕様図ダウンロード")
            Exit Sub
        End If

        If MsgBox("製品仕様図をWebサイトから一括ダウンロードします。" & vbCrLf & _
                  "処理を開始してよろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "製品仕様図ダウンロード") = MsgBoxResult.No Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim work As String
        ' The target folder is the work folder, then the project number, then Syounin. It is
        ' created if missing, and each file is named after its product number.
        work = gIni.strWorkFolder & "\" & L_W.KanriNo & "\Syounin"
        If My.Computer.FileSystem.DirectoryExists(work) = False Then
            My.Computer.FileSystem.CreateDirectory(work)
        End If

        Dim H_name As String
        Dim Hin As String
        Dim url As String
        For i = 1 To (flexKiki.Rows.Count - 1)
            If flexKiki(i, KikiIndex.Chk) = True Then
                If flexKiki(i, KikiIndex.ZumenName) Is DBNull.Value Then
                    url = ""
                Else
                    url = flexKiki(i, KikiIndex.ZumenName)
                End If
                Hin = flexKiki(i, KikiIndex.Hinban)
                H_name = Hin & ".PDF"
                If url <> "" Then
                    ' An existing file is deleted first, so the download always writes a fresh
                    ' copy. Checked rows of one merged run share a product number, so each of them
                    ' writes the same file again.
                    If My.Computer.FileSystem.FileExists(work & "\" & H_name) Then
                        My.Computer.FileSystem.DeleteFile(work & "\" & H_name)
                    End If
                    Try
                        My.Computer.Network.DownloadFile("https://material.example/material/?img=" & url, work & "\" & H_name)
                    Catch ex As Exception
                        MsgBox("インターネットに接続できません。" & vbCrLf & "製品仕様図はダウンロードできませんでした。", MsgBoxStyle.Critical, "製品仕様図ダウンロード")
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    Finally
                    End Try
                End If
                ' The row is marked done and unchecked even when it had no drawing name and
                ' nothing was downloaded. DoEvents lets the grid repaint as each row finishes.
                flexKiki.SetData(i, 0, "済み")
                flexKiki.SetData(i, 1, False)
                System.Windows.Forms.Application.DoEvents()
            End If
        Next

        Me.Cursor = Cursors.Default

        ' The message shows two folder paths: the work folder where files were just saved, and the
        ' data folder path.
        MsgBox("データ出力完了！！" & vbCrLf & vbCrLf & _
               "  下記のフォルダに保存しました。" & vbCrLf & _
               "  保存先" & vbCrLf & _
               "    転送前：" & gIni.strWorkFolder & "\" & L_W.KanriNo & " \Syounin フォルダ" & vbCrLf & _
               "    転送後：" & gIni.strDataFolder & "\" & L_W.KanriNo & " \Syounin フォルダ" & vbCrLf & vbCrLf & _
               "  ※ 製品仕様図ﾌｧｲﾙ名は 「品番」.PDF", MsgBoxStyle.Information, "製品仕様図ダウンロード")

    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.Close()

    End Sub
End Class
