' Lets the user replace one main part number with another on every matching row of frmMain's
' flexSelect or flexOther grid, and shows a preview first. Load builds an empty grid and tags the
' form "Initialize". The first Activated then lists each matching row as an old/new pair, reads
' both specs from the master tables, picks a hood and switch, and recomputes counts and Q values
' for the new rows. OK runs ApplyData, which writes the new rows back into frmMain and clears duct
' links tied to the old part. Cancel discards everything.
Imports VB = Microsoft.VisualBasic

Public Class frmChgHinban

    '機種品番切替時に部材数量の再計算をおこなうモードを規定
    '新品番にてFAN再計算をおこなうモードとする
    Public mintQhiMode As Short = 0     '0:off 1:機種品番に一致するかぎり変換対象とする

    ''' <summary>
    ''' Column positions of flexHinban, 0 to 23, matching the 24 columns set in InitilizeControls.
    ''' Activated also addresses some columns by raw number: 10 and 11 are HinnameB1 and HinbanB1, 8
    ''' is Hinban, and 3 to 14 is the styled range from NotchSyu to HinbanB2. Reordering the members
    ''' therefore shifts those lookups as well.
    ''' </summary>
    Private Enum HinbanRevIndex
         Select_Row = 0
         Floor
         RoomName
         NotchSyu
         EffectQ0
         EffectQ
         EffectQ1
         Hinname
         Hinban
         Daisu
         HinnameB1
         HinbanB1
         DaisuB1
         HinnameB2
         HinbanB2
         DaisuB2
         ''' <summary>
         ''' The three Tanka columns carry the source row's hinkikaku, ductb1kikaku and ductb2kikaku
         ''' values; no price is computed into them here.
         ''' </summary>
         Tanka
         TankaB1
         TankaB2
         Power
         Powerprice
         KikiFlg
         NotchType
         NotchNo
    End Enum

    ''' <summary>
    ''' Builds a header-only grid with one fixed row and no fixed columns; Activated later adds data
    ''' rows in pairs. Visible widths are multiples of lblDummy.Width, so they follow that label's
    ''' size. Columns sized 0 are hidden but still hold data that ApplyData writes back to frmMain,
    ''' such as names, hood and switch counts, kikaku values, power and notch fields.
    ''' </summary>
    Private Sub InitilizeControls()
        With flexHinban
            .Rows.Count = 1
            .Cols.Count = 24
            .Rows.Fixed = 1
            .Cols.Fixed = 0
            .SetData(0, HinbanRevIndex.Select_Row, "Row")
            .SetData(0, HinbanRevIndex.Floor, "階")
            .SetData(0, HinbanRevIndex.RoomName, "部屋名称")
            .SetData(0, HinbanRevIndex.NotchSyu, "ノッチ")
            .SetData(0, HinbanRevIndex.EffectQ0, "排気")
            .SetData(0, HinbanRevIndex.EffectQ, "有効")
            .SetData(0, HinbanRevIndex.EffectQ1, "給気")
            'MainBody
            .SetData(0, HinbanRevIndex.Hinname, "　品　　　名 ")
            .SetData(0, HinbanRevIndex.Hinban, " 品  番")
            .SetData(0, HinbanRevIndex.Daisu, "個数")
            'ductB1
            .SetData(0, HinbanRevIndex.HinnameB1, "   屋外ﾌｰﾄﾞ")
            .SetData(0, HinbanRevIndex.HinbanB1, " フード品番")
            .SetData(0, HinbanRevIndex.DaisuB1, "個数")
            'ductB2
            .SetData(0, HinbanRevIndex.HinnameB2, "   スイッチ")
            .SetData(0, HinbanRevIndex.HinbanB2, " スイッチ品番")
            .SetData(0, HinbanRevIndex.DaisuB2, "個数")
            '
            .Cols(HinbanRevIndex.Select_Row).WidthDisplay = 0
            .Cols(HinbanRevIndex.Floor).WidthDisplay = lblDummy.Width * 3.5
            .Cols(HinbanRevIndex.RoomName).WidthDisplay = lblDummy.Width * 6

            .Cols(HinbanRevIndex.NotchSyu).WidthDisplay = lblDummy.Width * 3.5
            .Cols(HinbanRevIndex.EffectQ0).WidthDisplay = lblDummy.Width * 3
            .Cols(HinbanRevIndex.EffectQ).WidthDisplay = lblDummy.Width * 3
            .Cols(HinbanRevIndex.EffectQ1).WidthDisplay = lblDummy.Width * 3
            'MainBody
            .Cols(HinbanRevIndex.Hinname).WidthDisplay = 0
            .Cols(HinbanRevIndex.Hinban).WidthDisplay = lblDummy.Width * 12.5
            .Cols(HinbanRevIndex.Daisu).WidthDisplay = lblDummy.Width * 2
            'ductB1
            .Cols(HinbanRevIndex.HinnameB1).WidthDisplay = 0
            .Cols(HinbanRevIndex.HinbanB1).WidthDisplay = lblDummy.Width * 6
            .Cols(HinbanRevIndex.DaisuB1).WidthDisplay = 0
            'ductB2
            .Cols(HinbanRevIndex.HinnameB2).WidthDisplay = 0
            .Cols(HinbanRevIndex.HinbanB2).WidthDisplay = lblDummy.Width * 5
            .Cols(HinbanRevIndex.DaisuB2).WidthDisplay = 0
            '        
            .Cols(HinbanRevIndex.Tanka).WidthDisplay = 0
            .Cols(HinbanRevIndex.TankaB1).WidthDisplay = 0
            .Cols(HinbanRevIndex.TankaB2).WidthDisplay = 0
            .Cols(HinbanRevIndex.Power).WidthDisplay = 0
            .Cols(HinbanRevIndex.Powerprice).WidthDisplay = 0
            .Cols(HinbanRevIndex.KikiFlg).WidthDisplay = 0
            .Cols(HinbanRevIndex.NotchType).WidthDisplay = 0
            .Cols(HinbanRevIndex.NotchNo).WidthDisplay = 0

            ' Editing and sorting are off because ApplyData treats every even row as a new row and
            ' the odd row above it as its old row; reordering would break that pairing.
            .SelectionMode = 1
            .FocusRect = 0  'flexFocusNone
            .AllowEditing = False
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        End With

        ' Both part-number labels auto-size to their text, so Activated reads their widths after
        ' setting the text in order to place the name labels beside them.
        With lblOrgHinban
            .Width = 235
            .AutoSize = True
        End With
        With lblNewHinban
            .Width = 235
            .AutoSize = True
        End With

    End Sub

    ''' <summary>
    ''' The dialog closes with OK only when ApplyData returns True. Reaching the end of ApplyData
    ''' returns True.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If ApplyData() = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Nothing has been written to frmMain or the database yet, so closing here leaves them as they
    ''' were; the preview lives only in flexHinban.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The body runs only while Tag is "Initialize", which Load sets. Tag becomes "START" before
    ''' the hood warning box can appear, so later activations, including the one after that box
    ''' closes, do not rebuild the grid. Old and new part numbers come from frmAllRev, and
    ''' gintHinbanSw picks which frmMain grid is read.
    ''' </summary>
    Private Sub frmChgHinban_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim i As Short
        Dim kiki() As String = {}
        Dim intCC As Short = 0
        Dim strOrgHinban As String = frmAllRev.mstrOrgHinban
        Dim strNewHinban As String = frmAllRev.mstrNewHinban
        Dim intOrgKokei As Short = 0 '旧規格タプルサイズ数
        Dim intNewKokei As Short = 0 '新規格タプル数
        Dim intOrgHanidtype As Short = 0
        Dim intNewHanidtype As Short = 0
        Dim strHoodHinban As String = ""
        Dim strNewSwhinban As String = ""
        Dim intInNewHanidtype As Short = 0
        Dim intOutNewHanidtype As Short = 0
        Dim intSw As Short = 0
        ' Stays 0 when the wind column is neither SA nor EA, or when the new part has no
        ' MstHinS0New row, so those cases follow the EA path below.
        Dim intNewWind As Short = 0     '1:SA 0:EA
        Dim strNewFdhinmei As String = ""
        Dim intNewOutKikiFlg As Integer = 0
        Dim strTmpWk As String
        Dim strOldMainPN As String = ""
        Dim strNewMainPN As String = ""
        Dim strNewFdhinban As String = ""

        If Me.Tag = "Initialize" Then

            ' mintQhiMode must be set by the caller before the first activation, since it is read
            ' only in this pass. A value of 1 shows lblQhi_Ten, draws hood parameters from the
            ' mTarKikiBaseFlg Q-hi fields or constants, fixes the set type, and uses QhiHiLo for
            ' the notch choice.
            If mintQhiMode = 1 Then
                lblQhi_Ten.Visible = True
            Else
                lblQhi_Ten.Visible = False
            End If

            lblOrgHinban.Text = strOrgHinban
            lblNewHinban.Text = strNewHinban

            ' The combo text is split on every colon and the second piece, trimmed, becomes the
            ' displayed name, so the text must contain at least one colon or kiki(1) is out of
            ' range.
            kiki = frmAllRev.cboOrgHinban.Text.Split(":")
            lblOrgHinmei.Text = Trim(kiki(1))
            kiki = frmAllRev.cboNewHinban.Text.Split(":")
            lblNewHinmei.Text = Trim(kiki(1))

            ' Widths are read after the text is set, so AutoSize has already applied. Example:
            ' widths 120 and 180 give intHinMax 180, and each name label moves to 185 pixels right
            ' of its part-number label's Left. At 100 or less the name labels stay where they are.
            Dim intHinban1Width As Short = lblOrgHinban.Width
            Dim intHinban2Width As Short = lblNewHinban.Width
            Dim intHinMax As Short = 0

            If intHinban1Width > intHinban2Width Then
                intHinMax = intHinban1Width
            Else
                intHinMax = intHinban2Width
            End If

            If intHinMax > 100 Then
                lblOrgHinmei.Left = lblOrgHinban.Left + intHinMax + 5
                lblNewHinmei.Left = lblNewHinban.Left + intHinMax + 5
            End If


            ' Resets to the header row before refilling, so each pair is numbered from row 1.
            flexHinban.Rows.Count = 1
            ' Case 0 scans flexSelect from row 3 and case 1 scans flexOther from row 1. Each
            ' source row whose main part number equals mstrOrgHinban exactly becomes two grid
            ' rows: an odd row holding the old data and the even row after it holding the new
            ' part.
            Select Case gintHinbanSw
                Case 0  'Main
                    For i = 3 To frmMain.flexSelect.Rows.Count - 1
                        If frmAllRev.mstrOrgHinban = frmMain.flexSelect(i, HinbanIndex.Fdhinban) Then
                            ' Rows grow by two first, then intCC points at the old row and intCC +
                            ' 1 at the new row. The second increment leaves intCC on the new row,
                            ' so the next match starts one row further on. Example: the first
                            ' match fills rows 1 and 2, the second fills rows 3 and 4.
                            flexHinban.Rows.Count += 2
                            intCC += 1
                            flexHinban.SetData(intCC, HinbanRevIndex.Select_Row, i)
                            flexHinban.SetData(intCC + 1, HinbanRevIndex.Select_Row, i)
                            'Old
                            flexHinban.SetData(intCC, HinbanRevIndex.Floor, frmMain.flexSelect(i, HinbanIndex.floor)) '階
                            ' Floor and room name go into both rows of the pair, so the column
                            ' merging set up after the loop shows them as one cell per pair.
                            flexHinban.SetData(intCC + 1, HinbanRevIndex.Floor, frmMain.flexSelect(i, HinbanIndex.floor)) '階

                            flexHinban.SetData(intCC, HinbanRevIndex.RoomName, frmMain.flexSelect(i, HinbanIndex.roomname)) '名称
                            flexHinban.SetData(intCC + 1, HinbanRevIndex.RoomName, frmMain.flexSelect(i, HinbanIndex.roomname)) '名称

                            flexHinban.SetData(intCC, HinbanRevIndex.NotchSyu, frmMain.flexSelect(i, HinbanIndex.NotchSyu)) 'ノッチ種類
                            flexHinban.SetData(intCC, HinbanRevIndex.EffectQ0, frmMain.flexSelect(i, HinbanIndex.EffectQ0)) '排気
                            flexHinban.SetData(intCC, HinbanRevIndex.EffectQ, frmMain.flexSelect(i, HinbanIndex.EffectQ)) 'ノッチQ値
                            flexHinban.SetData(intCC, HinbanRevIndex.EffectQ1, frmMain.flexSelect(i, HinbanIndex.EffectQ1)) '給気
                            flexHinban.SetData(intCC, HinbanRevIndex.Hinname, frmMain.flexSelect(i, HinbanIndex.Fdhinmei)) '品名
                            flexHinban.SetData(intCC, HinbanRevIndex.Hinban, frmMain.flexSelect(i, HinbanIndex.Fdhinban)) '品番
                            flexHinban.SetData(intCC, HinbanRevIndex.Daisu, frmMain.flexSelect(i, HinbanIndex.Fddaisu)) '台数
                            flexHinban.SetData(intCC, HinbanRevIndex.HinnameB1, frmMain.flexSelect(i, HinbanIndex.Ductb1hinmei)) '品名
                            flexHinban.SetData(intCC, HinbanRevIndex.HinbanB1, frmMain.flexSelect(i, HinbanIndex.Ductb1hinban)) '品番
                            flexHinban.SetData(intCC, HinbanRevIndex.DaisuB1, frmMain.flexSelect(i, HinbanIndex.Ductb1daisu)) '台数

                            flexHinban.SetData(intCC, HinbanRevIndex.HinnameB2, frmMain.flexSelect(i, HinbanIndex.Ductb2hinmei)) '品名
                            flexHinban.SetData(intCC, HinbanRevIndex.HinbanB2, frmMain.flexSelect(i, HinbanIndex.Ductb2hinban)) '品番
                            flexHinban.SetData(intCC, HinbanRevIndex.DaisuB2, frmMain.flexSelect(i, HinbanIndex.Ductb2daisu)) '台数
                            flexHinban.SetData(intCC, HinbanRevIndex.Tanka, frmMain.flexSelect(i, HinbanIndex.hinkikaku)) '規格
                            flexHinban.SetData(intCC, HinbanRevIndex.TankaB1, frmMain.flexSelect(i, HinbanIndex.ductb1kikaku)) '規格
                            flexHinban.SetData(intCC, HinbanRevIndex.TankaB2, frmMain.flexSelect(i, HinbanIndex.ductb2kikaku)) '規格
                            flexHinban.SetData(intCC, HinbanRevIndex.Power, frmMain.flexSelect(i, HinbanIndex.Power)) '電力
                            flexHinban.SetData(intCC, HinbanRevIndex.Powerprice, frmMain.flexSelect(i, HinbanIndex.Powerprice)) '消費電力料金
                            flexHinban.SetData(intCC, HinbanRevIndex.KikiFlg, frmMain.flexSelect(i, HinbanIndex.kikiFlg)) '機種種別（旧）
                            ' On the old row, NotchType repeats the NotchSyu value; on new rows it
                            ' is later overwritten with intGenerals.
                            flexHinban.SetData(intCC, HinbanRevIndex.NotchType, frmMain.flexSelect(i, HinbanIndex.NotchSyu)) 'ノッチ位置種類
                            flexHinban.SetData(intCC, HinbanRevIndex.NotchNo, frmMain.flexSelect(i, HinbanIndex.NotchNo)) 'ノッチ位置

                            'New
                            intCC += 1
                            ' The new row gets only the new name and part number here. Its count,
                            ' hood, switch, kiki flag, notch and Q values are filled in the
                            ' even-row pass near the end.
                            flexHinban.SetData(intCC, HinbanRevIndex.Hinname, lblNewHinmei.Text)
                            flexHinban.SetData(intCC, HinbanRevIndex.Hinban, lblNewHinban.Text)
                        End If
                    Next
                Case 1  'その他
                    ' Q columns are hidden for the other grid. The old row's notch fields are
                    ' still written, as blank and 0, and its power fields as 0.
                    flexHinban.Cols(HinbanRevIndex.NotchSyu).WidthDisplay = 0
                    flexHinban.Cols(HinbanRevIndex.EffectQ0).WidthDisplay = 0
                    flexHinban.Cols(HinbanRevIndex.EffectQ).WidthDisplay = 0
                    flexHinban.Cols(HinbanRevIndex.EffectQ1).WidthDisplay = 0
                    For i = 1 To frmMain.flexOther.Rows.Count - 1
                        If (frmAllRev.mstrOrgHinban = frmMain.flexOther(i, OtherIndex.Fdhinban)) Then
                            flexHinban.Rows.Count += 2
                            intCC += 1
                            flexHinban.SetData(intCC, HinbanRevIndex.Select_Row, i)
                            flexHinban.SetData(intCC + 1, HinbanRevIndex.Select_Row, i)
                            'Old
                            flexHinban.SetData(intCC, HinbanRevIndex.Floor, frmMain.flexOther(i, 0)) '階
                            ' flexOther is read by fixed positions here: column 0 for the floor
                            ' and column 1 for the room name.
                            flexHinban.SetData(intCC + 1, HinbanRevIndex.Floor, frmMain.flexOther(i, 0)) '階

                            flexHinban.SetData(intCC, HinbanRevIndex.RoomName, frmMain.flexOther(i, 1)) '名称
                            flexHinban.SetData(intCC + 1, HinbanRevIndex.RoomName, frmMain.flexOther(i, 1)) '名称

                            flexHinban.SetData(intCC, HinbanRevIndex.NotchSyu, "") 'ノッチ種類
                            flexHinban.SetData(intCC, HinbanRevIndex.EffectQ0, frmMain.flexOther(i, OtherIndex.EffectQ0)) '排気
                            flexHinban.SetData(intCC, HinbanRevIndex.EffectQ, frmMain.flexOther(i, OtherIndex.EffectQ)) '有効
                            flexHinban.SetData(intCC, HinbanRevIndex.EffectQ1, frmMain.flexOther(i, OtherIndex.EffectQ1)) '給気
                            flexHinban.SetData(intCC, HinbanRevIndex.Hinname, frmMain.flexOther(i, OtherIndex.Fdhinmei)) '品名
                            flexHinban.SetData(intCC, HinbanRevIndex.Hinban, frmMain.flexOther(i, OtherIndex.Fdhinban)) '品番

                            flexHinban.SetData(intCC, HinbanRevIndex.Daisu, frmMain.flexOther(i, OtherIndex.Fddaisu)) '台数
                            flexHinban.SetData(intCC, HinbanRevIndex.HinnameB1, frmMain.flexOther(i, OtherIndex.Ductb1hinmei)) '品名
                            flexHinban.SetData(intCC, HinbanRevIndex.HinbanB1, frmMain.flexOther(i, OtherIndex.Ductb1hinban)) '品番
                            flexHinban.SetData(intCC, HinbanRevIndex.DaisuB1, frmMain.flexOther(i, OtherIndex.Ductb1daisu)) '台数

                            flexHinban.SetData(intCC, HinbanRevIndex.HinnameB2, frmMain.flexOther(i, OtherIndex.Ductb2hinmei)) '品名
                            flexHinban.SetData(intCC, HinbanRevIndex.HinbanB2, frmMain.flexOther(i, OtherIndex.Ductb2hinban)) '品番
                            flexHinban.SetData(intCC, HinbanRevIndex.DaisuB2, frmMain.flexOther(i, OtherIndex.Ductb2daisu)) '台数
                            '                
                            flexHinban.SetData(intCC, HinbanRevIndex.Tanka, frmMain.flexOther(i, OtherIndex.hinkikaku)) '規格
                            flexHinban.SetData(intCC, HinbanRevIndex.TankaB1, frmMain.flexOther(i, OtherIndex.ductb1kikaku)) '規格
                            flexHinban.SetData(intCC, HinbanRevIndex.TankaB2, frmMain.flexOther(i, OtherIndex.ductb2kikaku)) '規格                
                            flexHinban.SetData(intCC, HinbanRevIndex.Power, 0) '電力
                            flexHinban.SetData(intCC, HinbanRevIndex.Powerprice, 0) '消費電力料金

                            flexHinban.SetData(intCC, HinbanRevIndex.KikiFlg, frmMain.flexOther(i, OtherIndex.kikiFlg)) '機種種別（旧）
                            flexHinban.SetData(intCC, HinbanRevIndex.NotchType, "") 'ノッチ位置種類

                            flexHinban.SetData(intCC, HinbanRevIndex.NotchNo, 0) 'ノッチ位置

                            'New
                            intCC += 1
                            flexHinban.SetData(intCC, HinbanRevIndex.Hinname, lblNewHinmei.Text)
                            flexHinban.SetData(intCC, HinbanRevIndex.Hinban, lblNewHinban.Text)
                        End If
                    Next
            End Select
            ' Free merging on Floor and RoomName joins the identical values of each old/new pair
            ' into single cells.
            flexHinban.AllowMerging = 1 'flexMergeFree
            flexHinban.Cols(HinbanRevIndex.Floor).AllowMerging = True
            flexHinban.Cols(HinbanRevIndex.RoomName).AllowMerging = True

            ' Every even (new) row gets blue text on honeydew across columns 3 to 14, from
            ' NotchSyu through HinbanB2, so the proposed values stand apart from the old ones.
            For i = 1 To flexHinban.Rows.Count - 1
                If i Mod 2 = 0 Then
                    Dim cs As C1.Win.C1FlexGrid.CellStyle = flexHinban.Styles.Add("Honeydew")
                    cs.BackColor = Color.Honeydew
                    cs.ForeColor = Color.Blue
                    Dim rg As C1.Win.C1FlexGrid.CellRange = flexHinban.GetCellRange(i, 3, i, 14)
                    rg.Style = cs
                End If
            Next

            ' Takes MainPN from the first MstHin0New row for the old part; single quotes in the
            ' part number are doubled so the SQL literal stays closed. With no row, strOldMainPN
            ' stays empty and the next query searches for an empty MainPN.
            gcmdMst.CommandText = "select * from MstHin0New WHERE Hinban='" + Replace(strOrgHinban, "'", "''") + "'" + " ORDER BY Hinban"
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then
            Else
                Do While gdbRDMst.Read = True
                    strOldMainPN = gdbRDMst("MainPN").ToString
                    Exit Do  'N系のMstHinはタプルサイズが１
                Loop

            End If
            gdbRDMst.Close()

            '旧仕様における本体に対する規格個数の取得==============================
            gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN='" & Replace(strOldMainPN, "'", "''") & "'"
            ' Every matching MstHinS0New row is read, and the last one decides Kokei and HDType.
            ' An empty HDType gives 0 (no hood); any other value, or no row at all, gives 1, which
            ' sends the hood logic below down its hood branch.
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then
                intOrgKokei = 0
                intOrgHanidtype = 1 'add 04/06/07
            Else
                Do While gdbRDMst.Read = True
                    strTmpWk = gdbRDMst("Kokei").ToString
                    intOrgKokei = CIntSafty(strTmpWk)  '現在の品番の規格台数を取得

                    If gdbRDMst("HDType").ToString = "" Then
                        intOrgHanidtype = 0 'hanidtype = "０" ==>可変
                    Else
                        intOrgHanidtype = 1 'hanidtype = "１" ==>固定
                    End If
                Loop
            End If
            gdbRDMst.Close()
            '=========================================================================

            '新仕様における本体に対する規格個数の取得==============================
            gcmdMst.CommandText = "select * from MstHin0New WHERE Hinban='" + Replace(strNewHinban, "'", "''") + "'" + " ORDER BY Hinban"
            ' Same two-step lookup for the new part: first its MainPN, then its MstHinS0New spec.
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then
            Else
                Do While gdbRDMst.Read = True
                    strNewMainPN = gdbRDMst("MainPN").ToString
                    Exit Do  'N系のMstHinはタプルサイズが１
                Loop

            End If
            gdbRDMst.Close()

            ' Besides Kokei and HDType, the new spec supplies the values used for every new row:
            ' the KikiFlg_N type, HDNum and SWNum as per-unit hood and switch multipliers, the
            ' switch part number, the wind kind, and the trimmed HDType. As above, the last row
            ' read wins.
            gcmdMst.CommandText = "select * from MstHinS0New WHERE MainPN='" & Replace(strNewMainPN, "'", "''") & "'"
            gdbRDMst = gcmdMst.ExecuteReader
            If gdbRDMst.HasRows = False Then
                intNewKokei = 0
                intNewHanidtype = 1 'add 04/06/07
            Else
                Do While gdbRDMst.Read = True
                    strTmpWk = gdbRDMst("Kokei").ToString
                    intNewKokei = CIntSafty(strTmpWk) '現在の品番の規格台数を取得
                    If gdbRDMst("HDType").ToString = "" Then
                        intNewHanidtype = 0 'hanidtype = "０" ==>可変
                    Else
                        intNewHanidtype = 1 'hanidtype = "１" ==>固定
                    End If

                    ' intInNewHanidtype later becomes the KikiFlg of each new row and is tested
                    ' against 9 (count rule) and 120 (shape override).
                    intNewOutKikiFlg = CInt(gdbRDMst("KikiFlg_N")) '新機種種別（新）  'add 04/06/07                      
                    intInNewHanidtype = GetKikiType(intNewOutKikiFlg)    '機種種別（新）
                    strTmpWk = gdbRDMst("HDNum").ToString
                    intOutNewHanidtype = CIntSafty(strTmpWk)    'add 04/06/07
                    strNewSwhinban = gdbRDMst("SWHinban").ToString    'add 04/06/07
                    strTmpWk = gdbRDMst("SWNum").ToString   'add 04/06/07
                    intSw = CIntSafty(strTmpWk)    'add 04/06/07
                    If gdbRDMst("wind").ToString = "SA" Then    'add 04/06/07
                        intNewWind = 1 'SAの場合
                    ElseIf gdbRDMst("wind").ToString = "EA" Then    'add 04/06/07
                        intNewWind = 0 'EAの場合
                    End If
                    If Trim(gdbRDMst("HDType").ToString) <> "" Then  'フード品番
                        strNewFdhinban = Trim(gdbRDMst("HDType").ToString)
                    Else
                        strNewFdhinban = ""
                    End If
                Loop
            End If
            gdbRDMst.Close()  'add 04/06/07


            ' The hood is chosen three ways. With no hood (type 0), both hood strings stay empty.
            ' If new and old Kokei are equal, the hood name and part number of row 1, the first
            ' old row, are reused. Otherwise a hood part number is computed from the base settings
            ' by getHoodHinban_Color, with an empty hood name.
            Dim intKtidCount As Short = 0           'フード品番より探されたKikiFlg_N件数
            Dim agKtidSw(100) As Integer            'フード品番より探されたKikiFlg_N配列
            strHoodHinban = ""
            If intNewHanidtype = 0 Then
                strHoodHinban = ""
                strNewFdhinmei = ""
            Else
                'add 04/06/02 ===STR
                'フードの規格と現選択品番におけるフードセットの設定台数は異なっているが
                'フード品番はすでに存在している場合のフード品番を決定する。
                ''''
                If intNewKokei = intOrgKokei Then
                    'フード品番はすでに存在している場合の処理
                    strHoodHinban = CStr(flexHinban.GetData(1, 11))
                    strNewFdhinmei = CStr(flexHinban.GetData(1, 10))
                Else
                    'フード品番が存在しない場合の処理
                    intKtidCount = 0
                    ' agKtidSw is cleared, then filled with KikiFlg_N of every MstHinS2L row whose
                    ' HDType equals the new hood type; intKtidCount ends as the number of rows
                    ' read.
                    For i = 0 To 99
                        agKtidSw(i) = 0
                    Next
                    If strNewFdhinban <> "" Then
                        gcmdMst.CommandText = "select * from MstHinS2L WHERE HDType ='" & Replace(strNewFdhinban, "'", "''") & "'"
                        gdbRDMst = gcmdMst.ExecuteReader
                        If gdbRDMst.HasRows = False Then
                        Else
                            Do While gdbRDMst.Read = True
                                agKtidSw(intKtidCount) = CInt(gdbRDMst("KikiFlg_N"))
                                intKtidCount += 1
                            Loop
                        End If
                        gdbRDMst.Close()
                    End If

                    Dim intZai As Short = 0
                    Dim intShape As Short = 0
                    Dim intUse As Short = 0
                    Dim intVB As Short = 0
                    Dim intFD As Short = 0
                    Dim intGarari As Short = 0
                    Dim intAmi As Short = 0
                    Dim strIro As String = ""
                    Dim intSetType As Short = 0
                    ' GetInOut maps the new KikiFlg_N to an index: 2 is folded into 0, and outside
                    ' Q-hi mode 3 is folded into 1, so those inputs index mtargetKikiBaseInout at
                    ' 0 or 1. In Q-hi mode no parameter reads that array, since each comes from
                    ' mTarKikiBaseFlg or a constant.
                    Dim intInOut As Short = GetInOut(intNewOutKikiFlg)
                    Dim intKikiType As Short

                    If intInOut = 2 Then intInOut = 0
                    ' Only in Q-hi mode does a 3 survive here; it then only affects nothing below,
                    ' because the Q-hi set type is fixed.
                    If mintQhiMode <> 1 Then
                        If intInOut = 3 Then intInOut = 1
                    End If

                    ' In Q-hi mode, material and shape are each picked from two fixed codes by the
                    ' QhiZai and QhiShape flags, and use, garari and ami are forced to 0. Outside
                    ' Q-hi mode, every value comes from the mtargetKikiBaseInout entry at
                    ' intInOut.
                    If mintQhiMode = 1 Then
                        If basKikiBaseSet.mTarKikiBaseFlg.QhiZai = 0 Then
                            intZai = 93
                        Else
                            intZai = 91
                        End If
                    Else
                        intZai = basKikiBaseSet.mtargetKikiBaseInout(intInOut).Zai
                    End If

                    If mintQhiMode = 1 Then
                        If basKikiBaseSet.mTarKikiBaseFlg.QhiShape = 0 Then
                            intShape = 91
                        Else
                            intShape = 94
                        End If
                    Else
                        intShape = basKikiBaseSet.mtargetKikiBaseInout(intInOut).Shape
                    End If

                    If mintQhiMode = 1 Then
                        intUse = 0
                    Else
                        intUse = basKikiBaseSet.mtargetKikiBaseInout(intInOut).Use
                    End If

                    If mintQhiMode = 1 Then
                        intGarari = 0
                        intAmi = 0
                    Else
                        intGarari = basKikiBaseSet.mtargetKikiBaseInout(intInOut).Garari
                        intAmi = basKikiBaseSet.mtargetKikiBaseInout(intInOut).Ami
                    End If

                    ' Set type table: the main grid gives 2 in Q-hi mode, otherwise 1 when
                    ' intInOut is 0 and 0 for anything else. The other grid gives 5, 4 and 3 in
                    ' the same three cases.
                    Select Case gintHinbanSw
                        Case 0  'Main
                            If mintQhiMode = 1 Then
                                intSetType = 2
                            Else
                                If intInOut = 0 Then
                                    intSetType = 1
                                Else
                                    intSetType = 0
                                End If
                            End If
                        Case 1  'その他
                            If mintQhiMode = 1 Then
                                intSetType = 5
                            Else
                                If intInOut = 0 Then
                                    intSetType = 4
                                Else
                                    intSetType = 3
                                End If
                            End If
                    End Select

                    If mintQhiMode = 1 Then
                        intVB = basKikiBaseSet.mTarKikiBaseFlg.QhiVB
                    Else
                        intVB = basKikiBaseSet.mtargetKikiBaseInout(intInOut).VB
                    End If

                    If mintQhiMode = 1 Then
                        intFD = basKikiBaseSet.mTarKikiBaseFlg.QhiFD
                    Else
                        intFD = basKikiBaseSet.mtargetKikiBaseInout(intInOut).FD
                    End If

                    If mintQhiMode = 1 Then
                        strIro = basKikiBaseSet.mTarKikiBaseFlg.QhiIro
                    Else
                        strIro = basKikiBaseSet.mtargetKikiBaseInout(intInOut).Iro
                    End If

                    intKikiType = basSetData.GetKikiType(intNewOutKikiFlg)
                    ' A new kiki type of 120 replaces whatever shape was chosen above with 94, in
                    ' either mode.
                    If intInNewHanidtype = 120 Then intShape = 94

                    ' The result depends on the new Kokei plus the gathered parameters. If it
                    ' comes back blank, the warning at the end of this handler asks for a manual
                    ' hood change.
                    strHoodHinban = basFanKiki.getHoodHinban_Color(intNewKokei, intZai, intShape, intUse, intSetType, intGarari, intAmi, intFD, intVB, strIro, intKikiType)       'add 04/06/07               
                    strNewFdhinmei = ""
                End If
            End If

            ' The arrays have 16 slots but only indices 0 to 9 are scanned. intFindHoodCount
            ' counts notches taken across all rows and is not reset between rows.
            Dim intNo As Short = 0
            Dim intFindHoodCount As Short = 0
            Dim intGenerals As Short = 0
            Dim agBukiMst(15) As Single
            Dim agBukiMstBF(15) As Single
            Dim agBukiMstBA(15) As Single
            Dim agBukiNotchHood(15) As Short

            ' This second pass touches even rows only, and builds each new row from the old row
            ' directly above it (intCC - 1).
            For i = 1 To flexHinban.Rows.Count - 1

                If i Mod 2 = 0 Then
                    intCC = i

                    ' The count is copied from the old row. Only for SA wind on the main grid with
                    ' kiki type 9 is it recomputed, from the source row's HiShiyou.
                    If intNewWind = 0 Then
                        flexHinban.SetData(intCC, HinbanRevIndex.Daisu, flexHinban.GetData(intCC - 1, HinbanRevIndex.Daisu))
                    Else
                        flexHinban.SetData(intCC, HinbanRevIndex.Daisu, flexHinban.GetData(intCC - 1, HinbanRevIndex.Daisu))
                        Select Case gintHinbanSw
                            Case 0  'Main
                                If intInNewHanidtype = 9 Then 'HIDDEN機種では
                                    Dim dblHiShiyo As Short = 0
                                    Dim dblHiShiyoNum As Single = CSngSafty(frmMain.flexSelect(CInt(flexHinban.GetData(intCC, HinbanRevIndex.Select_Row)), HinbanIndex.HiShiyou))
                                    ' dblTU is HiShiyou divided by 1.65. Below 12 gives 1, below
                                    ' 24 gives 2, and otherwise dblTU / 12 is rounded up, with 1
                                    ' added when dblTU is an exact multiple of 12. Example: dblTU
                                    ' 30 gives Ceiling(2.5) = 3; dblTU exactly 36 gives 3, then 4.
                                    Dim dblTU As Single = dblHiShiyoNum / 1.65

                                    If dblTU < 12 Then
                                        dblHiShiyo = 1
                                    ElseIf dblTU < 24 Then
                                        dblHiShiyo = 2
                                    Else
                                        dblHiShiyo = Math.Ceiling(dblTU / 12)
                                        If dblTU - (dblHiShiyo * 12) = 0 Then
                                            dblHiShiyo += 1
                                        End If
                                    End If
                                    flexHinban.SetData(intCC, HinbanRevIndex.Daisu, dblHiShiyo)

                                End If
                            Case 1  'その他

                        End Select

                    End If

                    ' Hood cells are written only when the new part has a hood; otherwise the new
                    ' row's hood cells stay empty. The hood count is the unit count times HDNum,
                    ' so 3 units with HDNum 1 gives 3.
                    If intNewHanidtype = 1 Then
                        flexHinban.SetData(intCC, HinbanRevIndex.HinnameB1, strNewFdhinmei) '品名
                        flexHinban.SetData(intCC, HinbanRevIndex.HinbanB1, strHoodHinban) '品番
                        flexHinban.SetData(intCC, HinbanRevIndex.DaisuB1, CIntSafty(flexHinban(intCC, HinbanRevIndex.Daisu)) * intOutNewHanidtype)
                    End If
                    ' The switch is always written. Its count is the unit count times SWNum, so an
                    ' SWNum of 0 gives 0 even when a switch part number is present.
                    flexHinban.SetData(intCC, HinbanRevIndex.HinnameB2, "")

                    flexHinban.SetData(intCC, HinbanRevIndex.HinbanB2, strNewSwhinban) '品番
                    flexHinban.SetData(intCC, HinbanRevIndex.DaisuB2, CIntSafty(flexHinban(intCC, HinbanRevIndex.Daisu)) * intSw)

                    ' ApplyData copies this type value into frmMain's kikiFlg column.
                    flexHinban.SetData(intCC, HinbanRevIndex.KikiFlg, intInNewHanidtype)

                    ' Fills the four notch arrays and intGenerals for the new main part and the
                    ' chosen hood. Every even row passes the same arguments.
                    Call Get_Q_HinS1New(strNewMainPN, strHoodHinban, agBukiMst, agBukiMstBF, agBukiMstBA, agBukiNotchHood, intGenerals)       '戻り値===> agBuki、ノッチ位置配列とその台数 
                    ' Takes the first notch index, from 0 to 9, whose BF value is non-zero and
                    ' whose hood flag is 1. The relevant HiLo flag is QhiHiLo in Q-hi mode, HiLo
                    ' for EA and AirInHiLo for SA. When that flag is 1 and a notch was already
                    ' taken for an earlier row, every candidate is skipped. Only the first row
                    ' with a candidate then gets notch and Q values; later new rows keep those
                    ' cells empty.
                    For intNo = 0 To 9
                        If agBukiMstBF(intNo) <> 0 And agBukiNotchHood(intNo) = 1 Then
                            If mintQhiMode = 1 Then
                                If basKikiBaseSet.mTarKikiBaseFlg.QhiHiLo = 1 AndAlso intFindHoodCount > 0 Then Continue For
                            Else
                                If intNewWind = 0 Then
                                    If basKikiBaseSet.mTarKikiBaseFlg.HiLo = 1 AndAlso intFindHoodCount > 0 Then Continue For
                                Else
                                    If basKikiBaseSet.mTarKikiBaseFlg.AirInHiLo = 1 AndAlso intFindHoodCount > 0 Then Continue For
                                End If
                            End If

                            ' The notch label is taken from frmMain.cboNotch at the same index,
                            ' but only when intGenerals is above 0. NotchType always stores
                            ' intGenerals, and NotchNo is stored 1-based.
                            If intGenerals > 0 Then
                                flexHinban.SetData(intCC, HinbanRevIndex.NotchSyu, frmMain.cboNotch.Items(intNo))
                            End If
                            Dim intDaisu As Short = CIntSafty(flexHinban(intCC, HinbanRevIndex.Daisu)) '数量
                            ' Each Q value is the per-unit array value times the count, formatted
                            ' to two decimals. EffectQ uses BF when both Mst and BA are non-zero;
                            ' otherwise it uses BA if optRASA_0 is checked and Mst if not.
                            ' Example: Mst 1.5, BF 1.2, BA 0.8 and a count of 2 give 3.00, 2.40
                            ' and 1.60.
                            flexHinban.SetData(intCC, HinbanRevIndex.EffectQ0, Format(agBukiMst(intNo) * intDaisu, "0.00"))

                            If agBukiMst(intNo) <> 0 And agBukiMstBA(intNo) <> 0 Then  'add 2013/04/16
                                flexHinban.SetData(intCC, HinbanRevIndex.EffectQ, Format(agBukiMstBF(intNo) * intDaisu, "0.00")) '排気時有効Q値
                            Else

                                If frmMain.optRASA_0.Checked = True Then
                                    flexHinban.SetData(intCC, HinbanRevIndex.EffectQ, Format(agBukiMstBA(intNo) * intDaisu, "0.00")) '有効Q値
                                Else
                                    flexHinban.SetData(intCC, HinbanRevIndex.EffectQ, Format(agBukiMst(intNo) * intDaisu, "0.00")) '有効Q値
                                End If

                            End If

                            flexHinban.SetData(intCC, HinbanRevIndex.EffectQ1, Format(agBukiMstBA(intNo) * intDaisu, "0.00")) '給気時有効Q値
                            flexHinban.SetData(intCC, HinbanRevIndex.NotchType, intGenerals) 'ノッチタイプ
                            flexHinban.SetData(intCC, HinbanRevIndex.NotchNo, intNo + 1) 'ノッチ位置
                            intFindHoodCount += 1
                            Exit For
                        End If
                    Next

                End If
            Next
            ' Set before the message box, because closing that box reactivates the form and would
            ' otherwise rerun this whole pass.
            Me.Tag = "START"
            ' The warning appears only when a hood is expected but no hood part number could be
            ' determined, whether it was reused from row 1 or computed.
            If intNewHanidtype = 1 Then
                'フード品番空白時にメッセージボックスを表示する
                If Trim(strHoodHinban) = "" Then
                    Call MsgBox("条件に合うフード品番が決定できません。" & vbCrLf & "手動でフード品番を変更して下さい。", MsgBoxStyle.Exclamation, "フード品番変更")
                End If
            End If
        End If
    End Sub

    Private Sub frmChgHinban_AutoValidateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AutoValidateChanged

    End Sub

    ''' <summary>
    ''' The grid must exist before the first Activated, and the Tag value is what lets that first
    ''' activation fill it.
    ''' </summary>
    Private Sub frmChgHinban_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Call InitilizeControls()
        Me.Tag = "Initialize"
    End Sub

    ''' <summary>
    ''' Writes each even (new) row back to the frmMain row stored in its Select_Row column. For the
    ''' main grid it writes Q values, names, counts, kikaku values from GetTanka and SetHinmeiTanka,
    ''' kiki flag, notch and power, and rows with KeyNo of 1 or more also lose their duct links. For
    ''' the other grid it writes the same minus Q, notch and power, and resets KeyNo on every row.
    ''' No path here returns False.
    ''' </summary>
    Private Function ApplyData() As Boolean
        Dim i As Short
        Dim intNewTanka As Integer
        Dim strWK As String
        Dim intMainNo As Short = 0
        Dim intHoodNo As Short = 0
        Dim intSWNo As Short = 0
        Dim intNotchNo As Short = 0
        Dim intOtherNo As Short = 0
        ApplyData = False
        Dim strNewMainHinban As String = Trim(lblNewHinban.Text)
        Dim strOrgMainHinban As String = Trim(lblOrgHinban.Text)

        Dim strHinmei1 As String = ""
        Dim strHinmei2 As String = ""
        Dim intWZ As Short = L_W.Hz
        Dim intWTC As Short = L_W.Location

        Select Case gintHinbanSw
            Case 0  'Main

                ' Odd rows hold the untouched old data and are skipped; only new rows are written
                ' back.
                For i = 1 To flexHinban.Rows.Count - 1
                    If i Mod 2 = 0 Then
                        intHoodNo = CIntSafty(flexHinban(i, HinbanRevIndex.DaisuB1)) 'フード個数
                        intSWNo = CIntSafty(flexHinban(i, HinbanRevIndex.DaisuB2)) 'スイッチ個数
                        intMainNo = CIntSafty(flexHinban(i, HinbanRevIndex.Daisu)) '本体個数
                        intNotchNo = CIntSafty(flexHinban(i, HinbanRevIndex.Select_Row)) 'Row番号
                        ' Q text is converted by CSngSafty and reformatted to two decimals before
                        ' being stored.
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.EffectQ0, Format(CSngSafty(flexHinban(i, HinbanRevIndex.EffectQ0)), "0.00")) '排気
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.EffectQ, Format(CSngSafty(flexHinban(i, HinbanRevIndex.EffectQ)), "0.00")) '有効
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.EffectQ1, Format(CSngSafty(flexHinban(i, HinbanRevIndex.EffectQ1)), "0.00")) '給気
                        '新品名、品番
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.Fdhinmei, flexHinban.GetData(i, HinbanRevIndex.Hinname)) '品名
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.Fdhinban, flexHinban.GetData(i, HinbanRevIndex.Hinban)) '品番
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.Fddaisu, flexHinban.GetData(i, HinbanRevIndex.Daisu)) '台数
                        '交換しようとする新品番の単価と価格を求める
                        strWK = Trim(CStr(flexHinban.GetData(i, HinbanRevIndex.Hinban)))
                        ' intNewTanka is reused for three values. GetTanka sets it for the main
                        ' part; then it holds whatever each SetHinmeiTanka call leaves for the
                        ' hood and for the switch, and each is written to the matching kikaku
                        ' column right after.
                        intNewTanka = GetTanka(strWK)
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.hinkikaku, intNewTanka)

                        'フード
                        strWK = Trim(CStr(flexHinban.GetData(i, HinbanRevIndex.HinbanB1)))
                        Call SetHinmeiTanka(strWK, intNewTanka, strHinmei1) 'フードの品名と単価セット

                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.Ductb1hinmei, strHinmei1)
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.Ductb1hinban, flexHinban.GetData(i, HinbanRevIndex.HinbanB1))
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.Ductb1daisu, flexHinban.GetData(i, HinbanRevIndex.DaisuB1))

                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.ductb1kikaku, intNewTanka)
                        'スイッチ
                        strWK = Trim(CStr(flexHinban.GetData(i, HinbanRevIndex.HinbanB2)))
                        Call SetHinmeiTanka(strWK, intNewTanka, strHinmei2) 'スイッチの品名と単価セット
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.ductb2hinmei, strHinmei2)

                        ' The old switch count and part number are checked before the new switch
                        ' part number overwrites them. A row that had a switch part number with
                        ' count 0 keeps count 0; any other row gets the computed switch count.
                        Dim intDSBuki As Integer = 0
                        If frmMain.flexSelect(intNotchNo, HinbanIndex.ductb2daisu) = 0 _
                            And Trim(frmMain.flexSelect(intNotchNo, HinbanIndex.ductb2hinban) <> "") Then
                            intDSBuki = 1
                        End If
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.ductb2hinban, flexHinban.GetData(i, HinbanRevIndex.HinbanB2))
                        If intDSBuki = 1 Then
                            frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.ductb2daisu, 0)
                        Else
                            frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.ductb2daisu, flexHinban.GetData(i, HinbanRevIndex.DaisuB2))
                        End If
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.ductb2kikaku, intNewTanka)
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.kikiFlg, flexHinban.GetData(i, HinbanRevIndex.KikiFlg)) '機種種別
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.SetFlg, 2)
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.NotchNo, flexHinban.GetData(i, HinbanRevIndex.NotchNo)) 'ノッチ位置
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.NotchSyu, flexHinban.GetData(i, HinbanRevIndex.NotchSyu)) 'ノッチ種類
                        'Power                    
                        Dim strMainHinban As String = ""
                        Dim intMainNotchNo As Short = 0
                        Dim strFannohinban As String = ""
                        Dim intPINNo As Short = 0 '200903
                        Dim dblPower As Single = 0 '200903
                        Dim dblPowerPrice As Single = 0  '200903

                        ' Power and its price are looked up for the new main part at the chosen
                        ' notch position. The price is stored rounded to a whole number by the "0"
                        ' format.
                        strMainHinban = CStr(flexHinban.GetData(i, HinbanRevIndex.Hinban))
                        intMainNotchNo = CShort(flexHinban.GetData(i, HinbanRevIndex.NotchNo))
                        strFannohinban = ""
                        intPINNo = 0
                        Call GetPow_MstHinSPEC(strMainHinban, intMainNotchNo, strFannohinban, intPINNo, dblPower, dblPowerPrice, 100)
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.power, dblPower)
                        frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.powerPrice, Format(dblPowerPrice, "0"))
                        Debug.Print(CStr(frmMain.flexSelect.GetData(intNotchNo, HinbanIndex.KeyNo)))
                        '前と違うF/Sが選択された場合
                        If frmMain.flexSelect.GetData(intNotchNo, HinbanIndex.KeyNo) >= 1 Then

                            ' Only rows with KeyNo of 1 or more go through this block. KeyNo is
                            ' reset to 0, or to 10001000 when IsQhi_Ten reports 1, hinban_sc is
                            ' cleared, and duct links in the room that belong to the old main part
                            ' are removed.
                            frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.KeyNo, 0) '新旧関連づけスイッチの初期化
                            '直交がセットされてしまうので、判別処理をおこなう
                            '電源ユニットは直交にならない
                            '機種種別を判定するとき、－1 -2がついてしまうので取り除く 19/04/22
                            If IsQhi_Ten(GetKikiFlg_N(strMainHinban)) = 1 Then
                                frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.KeyNo, 10001000) 'Q-hiの時の直交ｽｲｯﾁ無効       
                            End If
                            '前と違う機種が選択された場合
                            frmMain.flexSelect.SetData(intNotchNo, HinbanIndex.hinban_sc, "")

                            Dim intRoomID As Short = 0
                            Dim intRoomIDSub As Short = 0
                            Dim strFromHinban As String = ""
                            Dim intDelFlg As Short = 0


                            intRoomID = CIntSafty(frmMain.flexSelect(intNotchNo, HinbanIndex.RoomID))
                            intRoomIDSub = CIntSafty(frmMain.flexSelect(intNotchNo, HinbanIndex.RoomIDSub))
                            '直交等の関連機器の設定がある場合、それをクリアする

                            '新旧関連があるとき、ここで機種が選択されると機種が未定になるため、それらを削除する
                            '直交の削除              
                            gcmd.CommandText = "SELECT * FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
                            ' tblDuctPipe is searched by room. If any row's Hinban has the same
                            ' MainPN as the old main part, every tblDuctPipe row of that room is
                            ' deleted, not only the matching one. On Error Resume Next lets a
                            ' failing GetMainPN fall through to the next statement, and On Error
                            ' GoTo 0 restores normal error handling after each row.
                            gdbRD = gcmd.ExecuteReader
                            If gdbRD.HasRows = False Then
                                intDelFlg = 0
                            Else
                                'データベースがヒットした場合
                                Do While gdbRD.Read = True
                                    'ADD 2009/06/02 ON ERR
                                    On Error Resume Next
                                    strWK = GetMainPN(strOrgMainHinban) 'ここでは旧本体の品番を探す
                                    strFromHinban = GetMainPN(gdbRD("Hinban")) '手排のMainPN戻り値
                                    If strWK = strFromHinban Then '直交の品番を探している場合
                                        intDelFlg = 1
                                    End If
                                    'ADD 2009/06/02 ON ERR OFF
                                    On Error GoTo 0
                                Loop
                            End If
                            gdbRD.Close()

                            If intDelFlg = 1 Then
                                gcmd.CommandText = "DELETE FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
                                Dim intUpdate As Short
                                intUpdate = gcmd.ExecuteNonQuery '新旧関連づけスイッチの初期化
                            End If

                            ' tblDuctPipeMulti is checked the same way only when nothing matched
                            ' in tblDuctPipe, so at most one of the two tables is cleared for each
                            ' row.
                            If intDelFlg = 0 Then
                                gcmd.CommandText = "SELECT * FROM tblDuctPipeMulti WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
                                gdbRD = gcmd.ExecuteReader
                                If gdbRD.HasRows = False Then
                                    intDelFlg = 0
                                Else
                                    'データベースがヒットした場合
                                    Do While gdbRD.Read = True
                                        'ADD 2009/06/02 ON ERR
                                        On Error Resume Next
                                        strWK = GetMainPN(strOrgMainHinban)
                                        strFromHinban = GetMainPN(gdbRD("Hinban")) '手排のMainPN戻り値
                                        If strWK = strFromHinban Then
                                            intDelFlg = 1
                                        End If
                                        'ADD 2009/06/02 ON ERR OFF
                                        On Error GoTo 0
                                    Loop
                                End If
                                gdbRD.Close()
                                If intDelFlg = 1 Then
                                    gcmd.CommandText = "DELETE FROM tblDuctPipeMulti WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub
                                    Dim intUpdate As Short
                                    intUpdate = gcmd.ExecuteNonQuery '新旧関連づけスイッチの初期化 '直交ｽｲｯﾁ無効"
                                End If
                            End If


                        End If
                    End If
                Next

            Case 1  'その他

                ' Other-grid rows are written without Q, notch or power values, and their duct
                ' links are checked in tblDuctPipe only.
                For i = 1 To flexHinban.Rows.Count - 1
                    If i Mod 2 = 0 Then
                        intHoodNo = CIntSafty(flexHinban(i, HinbanRevIndex.DaisuB1)) 'フード個数
                        intSWNo = CIntSafty(flexHinban(i, HinbanRevIndex.DaisuB2)) 'スイッチ個数
                        intOtherNo = CIntSafty(flexHinban(i, HinbanRevIndex.Daisu))
                        intNotchNo = CIntSafty(flexHinban(i, HinbanRevIndex.Select_Row))
                        '新品名、品番
                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.Fdhinmei, flexHinban.GetData(i, HinbanRevIndex.Hinname)) '品名
                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.Fdhinban, flexHinban.GetData(i, HinbanRevIndex.Hinban)) '品番
                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.Fddaisu, flexHinban.GetData(i, HinbanRevIndex.Daisu)) '台数
                        '交換しようとする新品番の単価と価格を求める
                        strWK = Trim(CStr(flexHinban.GetData(i, HinbanRevIndex.Hinban)))
                        intNewTanka = GetTanka(strWK)
                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.hinkikaku, intNewTanka)

                        'フード
                        strWK = Trim(CStr(flexHinban.GetData(i, HinbanRevIndex.HinbanB1)))
                        Call SetHinmeiTanka(strWK, intNewTanka, strHinmei1) 'フードの品名と単価セット

                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.Ductb1hinmei, strHinmei1)
                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.ductb1hinban, flexHinban.GetData(i, HinbanRevIndex.HinbanB1))
                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.ductb1daisu, flexHinban.GetData(i, HinbanRevIndex.DaisuB1))
                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.ductb1kikaku, intNewTanka)
                        'スイッチ
                        strWK = Trim(CStr(flexHinban.GetData(i, HinbanRevIndex.HinbanB2)))
                        Call SetHinmeiTanka(strWK, intNewTanka, strHinmei2) 'スイッチの品名と単価セット
                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.ductb2hinmei, strHinmei2)
                        Dim intDSBuki As Integer = 0

                        If frmMain.flexOther(intNotchNo, OtherIndex.ductb2daisu) = 0 _
                        And Trim(frmMain.flexOther(intNotchNo, OtherIndex.ductb2hinban) <> "") Then
                            intDSBuki = 1
                        End If
                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.ductb2hinban, flexHinban.GetData(i, HinbanRevIndex.HinbanB2))

                        If intDSBuki = 1 Then
                            frmMain.flexOther.SetData(intNotchNo, OtherIndex.ductb2daisu, 0)
                        Else
                            frmMain.flexOther.SetData(intNotchNo, OtherIndex.ductb2daisu, flexHinban.GetData(i, HinbanRevIndex.DaisuB2))
                        End If

                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.ductb2kikaku, intNewTanka)

                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.kikiFlg, flexHinban.GetData(i, HinbanRevIndex.KikiFlg)) '機種種別
                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.SetFlg, 2)

                        ' Here KeyNo is reset on every row, whatever its previous value. Column 8
                        ' is the new row's Hinban, which is used for the IsQhi_Ten check.
                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.KeyNo, 0) '新旧関連づけスイッチの初期化
                        If IsQhi_Ten(GetKikiFlg_N(Trim(CStr(flexHinban.GetData(i, 8))))) = 1 Then
                            frmMain.flexOther.SetData(intNotchNo, OtherIndex.KeyNo, 10001000) 'Q-hiの時の直交ｽｲｯﾁ無効
                        End If

                        frmMain.flexOther.SetData(intNotchNo, OtherIndex.hinban_sc, "")

                        Dim intRoomID As Short = 0
                        Dim intRoomIDSub As Short = 0
                        Dim strFromHinban As String = ""
                        Dim intDelFlg As Short = 0

                        intRoomID = CIntSafty(frmMain.flexOther(intNotchNo, OtherIndex.RoomID))
                        intRoomIDSub = CIntSafty(frmMain.flexOther(intNotchNo, OtherIndex.RoomIDSub))

                        '直交等の関連機器の設定がある場合、それをクリアする
                        gcmd.CommandText = "SELECT * FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub & " AND KikiType=1"
                        ' Unlike the main grid, the lookup and the delete are both limited to
                        ' KikiType 1, and tblDuctPipeMulti is not consulted.
                        gdbRD = gcmd.ExecuteReader
                        If gdbRD.HasRows = False Then
                            intDelFlg = 0
                        Else
                            Do While gdbRD.Read = True
                                On Error Resume Next
                                strWK = GetMainPN(strOrgMainHinban)
                                strFromHinban = GetMainPN(gdbRD("Hinban"))

                                If strWK = strFromHinban Then
                                    intDelFlg = 1
                                End If
                                On Error GoTo 0
                            Loop
                        End If
                        gdbRD.Close()
                        If intDelFlg = 1 Then
                            gcmd.CommandText = "DELETE FROM tblDuctPipe WHERE RoomID=" & intRoomID & " AND RoomIDSub = " & intRoomIDSub & " AND KikiType=1"
                            Dim intUpdate As Short
                            intUpdate = gcmd.ExecuteNonQuery
                        End If
                    End If
                Next

        End Select
        ' Only reached after the selected grid's loop has run to its end; an exception raised
        ' earlier leaves the form open.
        ApplyData = True
    End Function

End Class
