''' <summary>
''' A properties dialog for the selected drawing element, the first Zukei in basZumen.mcolZukeis
''' with blnSelect set. Load places the window and sets Tag to "Initialize". The first Activated
''' after that parses the element's comma-separated strStrings, builds the label text from
''' tbl_Tugite or tbl_damper, fills flexSetuzoku from the frmMain.flexPoint rows that belong to the
''' element, and copies the grid into flexSetuzokuBak. cmdHinban lets the user pick another part
''' through frmHinSelect, rebuilds the rows from the master table and carries partner columns over
''' from that backup by row position. OK_Button writes a changed part back into strStrings and
''' frmMain.flexBuzai, then unlinks every row whose Kaizyo box is checked. The form fields carry the
''' user's choice from cmdHinban to OK_Button.
''' </summary>
Public Class frmPropS
    Private mAiteID(1) As Int16
    Private mAiteSubNo(1) As Int16
    ''' <summary>
    ''' Part number currently chosen for the element: set from field 7 of strStrings on activation
    ''' and replaced by cmdHinban; OK_Button treats it as changed when it differs from
    ''' lblHinban.Tag, which keeps the number shown at activation.
    ''' </summary>
    Private mstrHinban As String
    ''' <summary>
    ''' Type name taken from frmHinSelect; OK_Button writes it into field 3 of strStrings, so it
    ''' only has a value after cmdHinban has run.
    ''' </summary>
    Private mstrHinmei As String
    Private mintKikiFlg As Int16
    ''' <summary>
    ''' Kiki type and kigou, fields 2 and 1 of strStrings; cmdHinban overwrites both with the values
    ''' returned by frmHinSelect.
    ''' </summary>
    Private MintKikiType As Int16
    ''' <summary>
    ''' Size returned by frmHinSelect; OK_Button stores it in column 8 of the element's flexBuzai
    ''' row when the part number changed.
    ''' </summary>
    Private MintDsize As Int16
    ''' <summary>
    ''' Partner point sizes read from flexPoint: the 1 suffix is filled from grid row 1 and the 2
    ''' suffix from any later row, so with three or more rows the last matching row wins; W and H
    ''' are reset to 0 when the partner has no positive DsizeW.
    ''' </summary>
    Private MintDsize_D1 As Int16
    Private MintDsize_W1 As Int16
    Private MintDsize_H1 As Int16
    Private MintDsize_D2 As Int16
    Private MintDsize_W2 As Int16
    Private MintDsize_H2 As Int16
    Private MstrKigou As String
    ''' <summary>
    ''' Element ID from field 6 of strStrings; it is the key matched against column 0 of flexPoint,
    ''' column 2 of flexBuzai and column 9 of flexSystem.
    ''' </summary>
    Private dintBuzaiID As Int16
    Private mintSizeD As Int16
    Private mintSizeW As Int16
    ''' <summary>
    ''' Work list of connection points built by cmdHinban from the master table; only indices 0 to
    ''' 19 are cleared and scanned.
    ''' </summary>
    Private ConPointWork(20) As basZumen.POINTPROP
    ''' <summary>
    ''' Per-face counters reset by cmdHinban; its query branches only ever increment the L and R
    ''' counts.
    ''' </summary>
    Private mintFaceCnt_R As Int16
    Private mintFaceCnt_L As Int16
    Private mintFaceCnt_U As Int16
    Private mintFaceCnt_D As Int16
    ''' <summary>
    ''' Set to 1 once Activated has finished its set-up, so FormClosing stores the window position
    ''' only for a form that got that far.
    ''' </summary>
    Private mintInfoWindowSw As Int16 = 0
    ''' <summary>
    ''' Shape type for a "U" element, taken from frmHinSelect; OK_Button writes it to field 10 and
    ''' turns 0 into 1.
    ''' </summary>
    Private mintShapeType As Int16
    Private mstrFilter As String
    Private mstrNOxFilter As String
    ''' <summary>
    ''' Result of basKikiFlg_N.Is_KukeiBuzai for the current part. With 11, 21, 31 or 41 the W/H
    ''' columns replace Dsize and partner W/H are copied in. With 10, 20, 30 or 40 the partner Dsize
    ''' is copied and W/H are set to 0. Any other value keeps Dsize visible and leaves copied sizes
    ''' as they are.
    ''' </summary>
    Private mintKukeiFlg As Int16 = 0

    'add 20120215
    Public Enum SetuzokuIndex As Integer
        ''' <summary>
        ''' Column indexes of flexSetuzoku: 0 row label, 1 sub number, 2 to 4 own sizes, 5 to 7
        ''' partner sizes, 8 Kaizyo and 9 NonUse check boxes, 10 to 15 hidden link data (own sub
        ''' number, partner element ID, partner sub number, partner kigou, link X and Y).
        ''' </summary>
        RASA = 0
        SubNo = 1
        Dsize = 2
        DsizeW = 3
        DsizeH = 4
        AiteDsize = 5
        AiteDsizeW = 6
        AiteDsizeH = 7
        Kaizyo = 8
        NonUse = 9
        BuzaiSubNo = 10
        AiteID = 11
        AiteSubNo = 12
        AiteKigou = 13
        X = 14
        Y = 15
    End Enum


    ''' <summary>
    ''' Fixed layout set once from Activated before any row is added: 16 columns, hidden link
    ''' columns at width 0, captions for the size columns, and the two caption labels placed above
    ''' the grid as sums of column widths.
    ''' </summary>
    Private Sub InitiailizeControl()
        Me.KeyPreview = True
        With flexSetuzoku
            ' Only the header row remains; Activated appends one row per connection point.
            .Rows.Count = 1
            .Cols.Count = 16

            .Cols(SetuzokuIndex.AiteDsizeW).WidthDisplay = 0
            .Cols(SetuzokuIndex.AiteDsizeH).WidthDisplay = 0
            .Cols(SetuzokuIndex.NonUse).WidthDisplay = 0
            ' 10, 11, 13, 14 and 15 are BuzaiSubNo, AiteID, AiteKigou, X and Y; they stay hidden
            ' and only carry link data.
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
            .Cols(SetuzokuIndex.AiteSubNo).WidthDisplay = 0
            .Cols(13).WidthDisplay = 0
            .Cols(14).WidthDisplay = 0
            .Cols(15).WidthDisplay = 0

            'add 20120217 start
            .SetData(0, SetuzokuIndex.DsizeW, " 横(W)")
            .SetData(0, SetuzokuIndex.DsizeH, " 縦(H)")
            .Cols(SetuzokuIndex.DsizeW).WidthDisplay = 0
            .Cols(SetuzokuIndex.DsizeW).WidthDisplay = 0
            'add 20120217 end

            .SetData(0, SetuzokuIndex.AiteDsize, " ﾀﾞｸﾄ径")
            .SetData(0, SetuzokuIndex.AiteDsizeW, " 横(W)")
            .SetData(0, SetuzokuIndex.AiteDsizeH, " 縦(H)")
            .Cols(SetuzokuIndex.AiteDsize).WidthDisplay = 45
            .Cols(SetuzokuIndex.AiteDsizeW).WidthDisplay = 45
            .Cols(SetuzokuIndex.AiteDsizeH).WidthDisplay = 45


        End With
        '接続口
        With lblKoumoku
            .Height = flexSetuzoku.Rows(0).HeightDisplay
            ' The label starts just after columns 0 and 1 and spans the own-size columns 2 to 4.
            .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + 1
            .Top = flexSetuzoku.Top - lblKoumoku.Height + 1
            .Width = flexSetuzoku.Cols(SetuzokuIndex.Dsize).WidthDisplay + flexSetuzoku.Cols(SetuzokuIndex.DsizeW).WidthDisplay + flexSetuzoku.Cols(SetuzokuIndex.DsizeH).WidthDisplay + 2
        End With

        'add 20120214 start
        With lblDuctKoumoku
            .Height = flexSetuzoku.Rows(0).HeightDisplay
            ' Placed directly to the right of lblKoumoku, so lblKoumoku has to be positioned
            ' first.
            .Left = lblKoumoku.Left + lblKoumoku.Width
            .Top = flexSetuzoku.Top - lblDuctKoumoku.Height + 1
            .Width = flexSetuzoku.Cols(SetuzokuIndex.AiteDsize).WidthDisplay + flexSetuzoku.Cols(SetuzokuIndex.AiteDsizeW).WidthDisplay + flexSetuzoku.Cols(SetuzokuIndex.AiteDsizeH).WidthDisplay + 2
        End With
        'add 20120214 end


    End Sub


    ''' <summary>
    ''' Does the whole set-up only on the first activation after Load, when Tag is "Initialize". Tag
    ''' becomes "InitStart" at once and is cleared at the end, so later activations exit immediately
    ''' and leave the grid as edited.
    ''' </summary>
    Private Sub frmPropS_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim SindexTugite As Int16
        Dim Lack As Int16 = 0
        Dim intKikiFlg As Integer = 0
        If Me.Tag = "Initialize" Then
            Me.Tag = "InitStart"

            'コントロールの表示位置とサイズを設定
            InitiailizeControl()
        Else
            Exit Sub
        End If

        Dim intRow As Int16
        Dim intCol As Int16 = 0
        Dim idxpoint As Int16
        Dim idxSet As Int16 = 0
        Dim intSubCnt As Int16 = 0
        Dim Zukei As Zukei = Nothing
        Dim intSign As Int16 = 999
        Dim strTitle As String = ""
        Dim StrSubStrings() As String = {}
        Dim strScale As String
        Dim sngScale As Single = 0.0
        Dim strHontai As String = ""
        Dim intNOx As Int16 = 0
        Dim intRN As Int16 = 0
        Dim strKigou As String = ""
        Dim intType As Int16 = 0
        Dim Ces As Int16 = 0

        ' Uses the first element with blnSelect set; the loop variable keeps that element after
        ' Exit For.
        For Each Zukei In basZumen.mcolZukeis
            If Zukei.blnSelect = True Then
                Exit For
            End If
        Next Zukei

        ' Splits strStrings on commas; the return is used as the field count, and fewer than two
        ' fields skips everything except the final Tag reset.
        SindexTugite = basCommon.SplitStringByDelimiter(Zukei.strStrings, StrSubStrings, ",")

        If SindexTugite > 1 Then
            ' The title is field 3, then field 7 (the part number), and then the symbol scale.
            strTitle = StrSubStrings(3) + " 品番：" + StrSubStrings(7)
            Me.Text = String.Format("{0} の情報", strTitle)
            strScale = ""
            ' A Scale_S of 0 is shown as "1 倍" rather than "0 倍"; any other value is printed as it
            ' is.
            If Zukei.Scale_S = 0 Then
                strScale = "1 倍"
            Else
                strScale = CStr(Zukei.Scale_S) + " 倍"
            End If
            Me.Text = Me.Text + "　（シンボル描画倍率：" + strScale + "）"

            '本体
            basSetDuctA.mintHontaiID = StrSubStrings(5)
            '部材
            dintBuzaiID = StrSubStrings(6)
            lblHinban.Text = StrSubStrings(7)
            ' Tag keeps the part number at activation time; OK_Button compares it with mstrHinban
            ' to detect a change made through cmdHinban.
            lblHinban.Tag = StrSubStrings(7)
            mstrHinban = StrSubStrings(7)
            MintKikiType = StrSubStrings(2)
            MstrKigou = StrSubStrings(1)
            ' The kiki flag of the part decides, through Is_KukeiBuzai, which size columns apply;
            ' the widths are set here and again after the rows are filled.
            intKikiFlg = basSetData.GetKikiFlg_N(mstrHinban)
            mintKukeiFlg = basKikiFlg_N.Is_KukeiBuzai(intKikiFlg)

            ' For 11, 21, 31 and 41 the own-size area shows W and H instead of Dsize; every other
            ' value shows only Dsize.
            Select Case mintKukeiFlg
                Case 11, 21, 31, 41
                    flexSetuzoku.Cols(SetuzokuIndex.Dsize).WidthDisplay = 0
                    flexSetuzoku.Cols(SetuzokuIndex.DsizeW).WidthDisplay = 45
                    flexSetuzoku.Cols(SetuzokuIndex.DsizeH).WidthDisplay = 45
                Case Else
                    flexSetuzoku.Cols(SetuzokuIndex.Dsize).WidthDisplay = 45
                    flexSetuzoku.Cols(SetuzokuIndex.DsizeW).WidthDisplay = 0
                    flexSetuzoku.Cols(SetuzokuIndex.DsizeH).WidthDisplay = 0
            End Select

            '接続口ラベル位置設定
            With lblKoumoku
                ' Both labels are recomputed because their position and width are sums of current
                ' column widths: the Dsize layout gives a width of 45 + 0 + 0 = 45, the W/H layout
                ' gives 0 + 45 + 45 = 90.
                .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + 1
                .Width = flexSetuzoku.Cols(2).WidthDisplay + flexSetuzoku.Cols(3).WidthDisplay + flexSetuzoku.Cols(4).WidthDisplay
            End With
            'ダクトラベル位置設定
            With lblDuctKoumoku
                .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + flexSetuzoku.Cols(2).WidthDisplay + flexSetuzoku.Cols(3).WidthDisplay + flexSetuzoku.Cols(4).WidthDisplay + 2
                .Width = flexSetuzoku.Cols(5).WidthDisplay + flexSetuzoku.Cols(6).WidthDisplay + flexSetuzoku.Cols(7).WidthDisplay
            End With

            ' Selects the element's row in frmMain.flexBuzai, whose column 2 holds the element ID;
            ' if none matches, the selection stays as it was.
            For intRow = 1 To frmMain.flexBuzai.Rows.Count - 1
                If frmMain.flexBuzai(intRow, 2) = dintBuzaiID Then
                    frmMain.flexBuzai.Row = intRow
                    Exit For
                End If
            Next intRow

            strHontai = StrSubStrings(3)
            ' Builds the text shown under the part number: "S" parts are looked up in tbl_Tugite,
            ' all others in tbl_damper; with several matching rows the last one wins, and with
            ' none the text stays field 3.
            If MstrKigou = "S" Then
                ' Single quotes in the part number are doubled so they stay inside the SQL string
                ' literal.
                gcmdMst.CommandText = "select * from tbl_Tugite WHERE PN_Tugite='" & Replace(mstrHinban, "'", "''") & "' Order by PN_Tugite"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    If IsDBNull(gdbRDMst("duct")) = False Then
                        ' A positive kukei flag leaves the text empty; otherwise it is "φ", the
                        ' duct value and a material name chosen by Zaisitu, e.g. duct 100 with
                        ' Zaisitu 1 gives "φ100 ステンレス製継手", and a Zaisitu outside 0 to 3 gives just
                        ' "φ100 ".
                        If mintKukeiFlg > 0 Then
                            strHontai = ""
                        Else
                            strHontai = "φ"
                            strHontai += gdbRDMst("duct").ToString
                            strHontai += " "
                            Select Case CInt(gdbRDMst("Zaisitu").ToString)
                                Case 0
                                    strHontai += "アルミ製継手"
                                Case 1
                                    strHontai += "ステンレス製継手"
                                Case 2
                                    strHontai += "鋼板製継手"
                                Case 3
                                    strHontai += "継手"
                            End Select
                        End If
                    End If
                Loop
                gdbRDMst.Close()
            Else
                gcmdMst.CommandText = "select * from tbl_damper WHERE PN_damper='" & Replace(mstrHinban, "'", "''") & "' Order by PN_damper"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    If IsDBNull(gdbRDMst("duct")) = False Then
                        ' For non-S parts the opt column becomes the text; duct is only checked
                        ' for null here.
                        strHontai = gdbRDMst("opt")
                    End If
                Loop
                gdbRDMst.Close()
            End If
            lblHinban.Text = lblHinban.Text + vbCrLf + "  " + strHontai

            idxSet = 1
            Dim styleTugite As C1.Win.C1FlexGrid.CellStyle
            ' "emp" makes a cell plain text and "bool" a centred check box; the NonUse and Kaizyo
            ' cells get one or the other per row below.
            styleTugite = flexSetuzoku.Styles.Add("emp")
            styleTugite.DataType = System.Type.GetType("System.String")

            styleTugite = flexSetuzoku.Styles.Add("bool")
            styleTugite.DataType = System.Type.GetType("System.Boolean")
            styleTugite.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

            ' One grid row per flexPoint row whose column 0 is this element's ID, in flexPoint
            ' order: own Dsize, W and H from columns 6, 11 and 12, own sub number from column 1,
            ' and the partner's element ID, sub number and kigou from columns 7, 8 and 9.
            For idxpoint = 1 To frmMain.flexPoint.Rows.Count - 1
                If frmMain.flexPoint(idxpoint, 0) = dintBuzaiID Then
                    flexSetuzoku.Rows.Count = flexSetuzoku.Rows.Count + 1
                    flexSetuzoku(idxSet, 0) = ""
                    flexSetuzoku(idxSet, 2) = frmMain.flexPoint(idxpoint, 6)
                    flexSetuzoku(idxSet, 3) = frmMain.flexPoint(idxpoint, 11)
                    flexSetuzoku(idxSet, 4) = frmMain.flexPoint(idxpoint, 12)
                    flexSetuzoku(idxSet, 10) = frmMain.flexPoint(idxpoint, 1)
                    flexSetuzoku(idxSet, 11) = frmMain.flexPoint(idxpoint, 7)
                    flexSetuzoku(idxSet, 12) = frmMain.flexPoint(idxpoint, 8)
                    flexSetuzoku(idxSet, 13) = frmMain.flexPoint(idxpoint, 9)
                    ' Sub numbers appear only when the element has three or more points: the 2nd
                    ' point makes intSubCnt 1 and writes nothing, the 3rd makes it 2 and labels
                    ' rows 2 and 3 as 1 and 2, the 4th gets 3, and row 1 is never numbered.
                    If idxSet > 1 Then
                        intSubCnt = intSubCnt + 1
                        If intSubCnt > 1 Then
                            flexSetuzoku(idxSet, 1) = intSubCnt
                            If intSubCnt = 2 Then
                                flexSetuzoku(idxSet - 1, 1) = intSubCnt - 1
                            End If
                        End If
                    End If
                    idxSet = idxSet + 1
                End If
            Next idxpoint

            '接続先寸法の設定
            For idxSet = 1 To flexSetuzoku.Rows.Count - 1
                ' Only rows with a sub number of 1 or more get a NonUse check box; the rest get
                ' the text style.
                If basCommon.CIntSafty(flexSetuzoku(idxSet, frmPropS.SetuzokuIndex.SubNo)) >= 1 Then
                    flexSetuzoku.SetCellStyle(idxSet, 9, "bool")
                Else
                    flexSetuzoku.SetCellStyle(idxSet, 9, "emp")
                End If
                ' A partner ID of 9999 ticks NonUse for that row straight away.
                If flexSetuzoku(idxSet, 11) = 9999 Then
                    flexSetuzoku(idxSet, 9) = True
                End If

                ' A partner ID of 0 or 9999 has nothing to look up, so Kaizyo stays plain text;
                ' any other ID gets a Kaizyo check box and a search for the partner's point.
                If flexSetuzoku(idxSet, 11) = 0 Or flexSetuzoku(idxSet, 11) = 9999 Then
                    flexSetuzoku.SetCellStyle(idxSet, 8, "emp")
                Else
                    flexSetuzoku.SetCellStyle(idxSet, 8, "bool")
                    For idxpoint = 1 To frmMain.flexPoint.Rows.Count - 1
                        ' The partner point is the flexPoint row owned by the partner element
                        ' whose link sub number (column 8) equals this row's own sub number; only
                        ' the first match is used.
                        If frmMain.flexPoint(idxpoint, 0) = flexSetuzoku(idxSet, 11) And _
                            frmMain.flexPoint(idxpoint, 8) = flexSetuzoku(idxSet, 10) Then
                            ' Partner Dsize goes to column 5, and into MintDsize_D1 for row 1 or
                            ' MintDsize_D2 for any later row.
                            flexSetuzoku(idxSet, 5) = frmMain.flexPoint(idxpoint, 6)
                            If idxSet = 1 Then
                                MintDsize_D1 = basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.Dsize))
                            Else
                                MintDsize_D2 = basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.Dsize))
                            End If

                            ' Partner W and H are copied only when its DsizeW is positive;
                            ' otherwise the matching MintDsize W/H pair is reset to 0 and columns
                            ' 6 and 7 keep what they had.
                            If basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.DsizeW)) > 0 Then
                                '接続先寸法W
                                flexSetuzoku(idxSet, 6) = frmMain.flexPoint(idxpoint, 11)
                                If idxSet = 1 Then
                                    MintDsize_W1 = basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.DsizeW))
                                Else
                                    MintDsize_W2 = basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.DsizeW))
                                End If
                                '接続先寸法H
                                flexSetuzoku(idxSet, 7) = frmMain.flexPoint(idxpoint, 12)
                                If idxSet = 1 Then
                                    MintDsize_H1 = basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.DsizeH))
                                Else
                                    MintDsize_H2 = basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.DsizeH))
                                End If
                            Else
                                If idxSet = 1 Then
                                    MintDsize_W1 = 0
                                    MintDsize_H1 = 0
                                Else
                                    MintDsize_W2 = 0
                                    MintDsize_H2 = 0
                                End If
                            End If
                            'kukei start
                            Select Case mintKukeiFlg - 10
                                Case 1, 11, 21, 31
                                    flexSetuzoku(idxSet, 2) = 0
                                    If frmMain.flexPoint(idxpoint, 11) > 0 Then
                                        flexSetuzoku(idxSet, 3) = frmMain.flexPoint(idxpoint, 11)
                                        flexSetuzoku(idxSet, 4) = frmMain.flexPoint(idxpoint, 12)
                                    End If
                                Case 0, 10, 20, 30
                                    If frmMain.flexPoint(idxpoint, 6) > 0 Then
                                        flexSetuzoku(idxSet, 2) = frmMain.flexPoint(idxpoint, 6)
                                    End If
                                    flexSetuzoku(idxSet, 3) = 0
                                    flexSetuzoku(idxSet, 4) = 0
                            End Select
                            'kukei end
                            'Link座標の設定
                            flexSetuzoku(idxSet, frmPropS.SetuzokuIndex.X) = frmMain.flexPoint(idxpoint, 3)
                            flexSetuzoku(idxSet, frmPropS.SetuzokuIndex.Y) = frmMain.flexPoint(idxpoint, 4)
                            Exit For
                        End If
                    Next idxpoint
                End If
            Next idxSet

            ' The W/H layouts always show all three partner columns; the Dsize layout shows
            ' partner W and H only when row 1's partner W or row 2's partner H is non-zero.
            Select Case mintKukeiFlg
                Case 11, 21, 31, 41
                    flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsize).WidthDisplay = 45
                    flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsizeW).WidthDisplay = 45
                    flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsizeH).WidthDisplay = 45
                Case Else
                    flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsize).WidthDisplay = 45
                    If basCommon.CIntSafty(flexSetuzoku(1, frmPropS.SetuzokuIndex.AiteDsizeW)) = 0 And _
                        basCommon.CIntSafty(flexSetuzoku(2, frmPropS.SetuzokuIndex.AiteDsizeH)) = 0 Then
                        '縦も横も空:幅０
                        flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsizeW).WidthDisplay = 0
                        flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsizeH).WidthDisplay = 0
                    Else
                        '少なくともどちらか片方が空ではない時は開ける
                        flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsizeW).WidthDisplay = 45
                        flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsizeH).WidthDisplay = 45
                    End If
            End Select

            '*************************************************************
            '接続口ラベル位置設定
            '*************************************************************
            With lblKoumoku
                .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + 1
                .Width = flexSetuzoku.Cols(2).WidthDisplay + flexSetuzoku.Cols(3).WidthDisplay + flexSetuzoku.Cols(4).WidthDisplay
            End With
            '*************************************************************
            'ダクトラベル位置設定
            '*************************************************************
            With lblDuctKoumoku
                .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + flexSetuzoku.Cols(2).WidthDisplay + flexSetuzoku.Cols(3).WidthDisplay + flexSetuzoku.Cols(4).WidthDisplay + 2
                ' Here the duct label also spans the Kaizyo and NonUse columns, unlike in the
                ' initial layout.
                .Width = flexSetuzoku.Cols(5).WidthDisplay + flexSetuzoku.Cols(6).WidthDisplay + flexSetuzoku.Cols(7).WidthDisplay + flexSetuzoku.Cols(8).WidthDisplay + flexSetuzoku.Cols(9).WidthDisplay
            End With

            '接続表の退避
            flexSetuzokuBak.Rows.Count = flexSetuzoku.Rows.Count
            flexSetuzokuBak.Cols.Count = flexSetuzoku.Cols.Count
            For idxSet = 1 To flexSetuzoku.Rows.Count - 1
                For intCol = 0 To flexSetuzoku.Cols.Count - 1
                    flexSetuzokuBak(idxSet, intCol) = flexSetuzoku(idxSet, intCol)
                Next intCol
            Next idxSet

            Zukei = Nothing
        End If
        ' Clearing Tag ends the one-time set-up, and mintInfoWindowSw allows the position to be
        ' saved on close.
        Me.Tag = ""
        OK_Button.Focus()
        mintInfoWindowSw = 1
    End Sub
    Private Sub frmPropS_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The saved position in L_W is what Load uses the next time the form opens.
        If mintInfoWindowSw = 1 Then
            basFanPlanning.L_W.InfoLeft = Me.Location.X
            basFanPlanning.L_W.InfoTop = Me.Location.Y
        End If
    End Sub

    Private Sub frmPropS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A saved position, either coordinate above 0, is applied through SetSubWindowPos;
        ' otherwise the form sits left of frmMain.Panel_0 with bottoms aligned, e.g. Panel_0 at X
        ' 300 and a form 250 wide gives X 50.
        If basFanPlanning.L_W.InfoLeft > 0 Or basFanPlanning.L_W.InfoTop > 0 Then
            basConPointSet.SetSubWindowPos(Me, 0)
        Else
            Me.Location = New Point(frmMain.Panel_0.Location.X - Me.Width, frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height - Me.Height)
        End If
        ' Arms the one-time set-up in Activated.
        Me.Tag = "Initialize"
    End Sub


    ''' <summary>
    ''' Commits the dialog: rewrites the selected element's strStrings and flexBuzai row when the
    ''' part number changed, calls RevZukeiSize_KUS for the element, unlinks every Kaizyo row in
    ''' flexPoint from both sides, then closes the form.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim ZukeiCopy As Zukei = Nothing
        Dim ZukeiOrigine As Zukei = Nothing
        Dim intSign As Int16 = 999
        Dim strTitle As String = ""
        Dim StrSubStrings() As String = {}
        Dim StrSubStrings2() As String = {}
        Dim SindexTugite As Int16
        Dim ZukeiID As Short

        ZukeiID = basFanPlanning.L_W.ZumenID - 1

        ' Same selection rule as Activated: the first element with blnSelect set.
        For Each ZukeiCopy In basZumen.mcolZukeis
            If ZukeiCopy.blnSelect = True Then
                intSign = ZukeiCopy.intType
                Exit For
            End If
        Next ZukeiCopy

        SindexTugite = basCommon.SplitStringByDelimiter(ZukeiCopy.strStrings, StrSubStrings, ",")

        ' With fewer than two fields there is nothing to write back, so the form just closes.
        If SindexTugite <= 1 Then
            ZukeiCopy = Nothing
            Me.Close()
        Else

            '本体
            basSetDuctA.mintHontaiID = StrSubStrings(5)
            '部材
            dintBuzaiID = StrSubStrings(6)
            Dim intCnt As Int16

            ' Selects the element's rows in frmMain.flexSystem (column 9) and frmMain.flexBuzai
            ' (column 2) before anything is changed.
            For intCnt = 1 To frmMain.flexSystem.Rows.Count - 1
                If frmMain.flexSystem(intCnt, 9) = dintBuzaiID Then
                    frmMain.flexSystem.Row = intCnt
                    Exit For
                End If
            Next intCnt

            Dim intRow As Int16

            For intRow = 1 To frmMain.flexBuzai.Rows.Count - 1
                If frmMain.flexBuzai(intRow, 2) = dintBuzaiID Then
                    frmMain.flexBuzai.Row = intRow
                    Exit For
                End If
            Next intRow

            ' Runs only after cmdHinban picked a different part: mintDuctCalc is reset to 0 and
            ' fields 1, 2, 3 and 7 are replaced by the chosen kigou, kiki type, name and part
            ' number.
            If mstrHinban <> lblHinban.Tag Then
                frmMain.mintDuctCalc = 0

                StrSubStrings(7) = mstrHinban
                StrSubStrings(2) = MintKikiType
                StrSubStrings(1) = MstrKigou
                StrSubStrings(3) = mstrHinmei
                ' A "U" element needs a shape type in field 10: 0 becomes 1, and a 10-field array
                ' is grown to 11 so that field 10 exists.
                If StrSubStrings(1) = "U" Then
                    If basCommon.CIntSafty(CStr(mintShapeType)) = 0 Then
                        mintShapeType = 1
                    End If
                    If SindexTugite = 10 Then
                        ReDim Preserve StrSubStrings(10)
                        SindexTugite = 11
                    End If
                    StrSubStrings(10) = mintShapeType
                End If

                ' Rejoins the fields with commas and no trailing comma, e.g. fields A, B and C
                ' give "A,B,C".
                ZukeiCopy.strStrings = ""
                For CNT As Int16 = 0 To SindexTugite - 1
                    ZukeiCopy.strStrings = ZukeiCopy.strStrings + StrSubStrings(CNT)
                    If CNT = SindexTugite - 1 Then
                    Else
                        ZukeiCopy.strStrings = ZukeiCopy.strStrings + ","
                    End If
                Next CNT

                ' intRow is the flexBuzai row found by the loop above; columns 3 and 8 receive the
                ' new part number and size.
                frmMain.flexBuzai(intRow, 3) = mstrHinban
                frmMain.flexBuzai(intRow, 8) = MintDsize
            End If

            ' Called on every commit, whether or not the part number changed.
            RevZukeiSize_KUS(dintBuzaiID)
            Dim jcnt As Int16
            ' For each ticked Kaizyo row, any flexPoint row that is the partner point itself
            ' (columns 0 and 1) or points to it (columns 7 and 8) loses its link: partner ID and
            ' sub number become 0 and kigou becomes empty.
            For jcnt = 1 To flexSetuzoku.Rows.Count - 1
                '解除Flag
                If flexSetuzoku(jcnt, frmPropS.SetuzokuIndex.Kaizyo) = True Then
                    Dim KukutiRow1 As Int16 = flexSetuzoku(jcnt, frmPropS.SetuzokuIndex.AiteID)
                    Dim KukutiRow2 As Int16 = flexSetuzoku(jcnt, frmPropS.SetuzokuIndex.AiteSubNo)
                    Dim jcnt2 As Int16
                    For jcnt2 = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint(jcnt2, 0) = KukutiRow1 _
                             And frmMain.flexPoint(jcnt2, 1) = KukutiRow2 Then
                            frmMain.flexPoint(jcnt2, 7) = 0
                            frmMain.flexPoint(jcnt2, 8) = 0
                            frmMain.flexPoint(jcnt2, 9) = ""
                        End If

                        If frmMain.flexPoint(jcnt2, 7) = KukutiRow1 _
                            And frmMain.flexPoint(jcnt2, 8) = KukutiRow2 Then
                            frmMain.flexPoint(jcnt2, 7) = 0
                            frmMain.flexPoint(jcnt2, 8) = 0
                            frmMain.flexPoint(jcnt2, 9) = ""
                        End If
                    Next jcnt2
                End If
            Next jcnt

            ' After the re-split, a 10-field string gets a trailing comma so that it splits into
            ' 11 fields, the last one empty.
            SindexTugite = basCommon.SplitStringByDelimiter(ZukeiCopy.strStrings, StrSubStrings, ",")

            If SindexTugite = 10 Then
                ZukeiCopy.strStrings = ZukeiCopy.strStrings + ","
                SindexTugite = basCommon.SplitStringByDelimiter(ZukeiCopy.strStrings, StrSubStrings, ",")
            End If

            ZukeiCopy = Nothing
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick another part through frmHinSelect and rebuilds the connection rows for
    ''' it; apart from the flexSymbol selection, nothing outside this form changes until OK_Button.
    ''' </summary>
    Private Sub cmdHinban_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHinban.Click
        Dim styleTugite As C1.Win.C1FlexGrid.CellStyle
        Dim Sindex As Int16
        Dim SindexTugite As Int16
        Dim Dempcnt As Int16
        Dim idxSetBak As Int16
        Dim intret As Int16
        Dim idxSet As Int16
        Dim intRow As Int16
        Dim intSyucnt As Int16
        Dim idxpoint As Int16
        Dim StrSubStrings() As String = {}
        Dim strKigou As String = ""
        Dim Zukei As Zukei = Nothing

        For Each Zukei In basZumen.mcolZukeis
            If Zukei.blnSelect = True Then
                Exit For
            End If
        Next Zukei

        SindexTugite = basCommon.SplitStringByDelimiter(Zukei.strStrings, StrSubStrings, ",")
        If SindexTugite > 1 Then
            ' Preselects the flexSymbol row whose column 7 equals field 4 and column 5 equals
            ' field 2 before frmHinSelect opens.
            For intRow = 1 To frmMain.flexSymbol.Rows.Count - 1
                If frmMain.flexSymbol(intRow, 7) = StrSubStrings(4) AndAlso _
                    frmMain.flexSymbol(intRow, 5) = StrSubStrings(2) Then
                    frmMain.flexSymbol.Row = intRow
                    Exit For
                End If
            Next intRow
        End If

        intret = frmHinSelect.ShowDialog() '20170123
        ' A result of 2, DialogResult.Cancel, leaves everything as it was.
        If intret = 2 Then '除外された場合
            frmHinSelect.Dispose()
            Exit Sub
        End If

        ' Picking the same part number also changes nothing, so the grid keeps its current rows.
        If mstrHinban = frmHinSelect.MstrHinban Then
            '20170126 start
            frmHinSelect.Dispose()
            Exit Sub
            '20170126 end
        End If

        MintKikiType = frmHinSelect.MintKikiType
        MintDsize = frmHinSelect.MintDsize
        MstrKigou = frmHinSelect.MstrKigou
        strKigou = frmHinSelect.MstrHinban
        lblHinban.Text = strKigou
        lblHinban.Text = lblHinban.Text + vbNewLine + "  " + frmHinSelect.MstrTypeName
        mstrHinban = strKigou
        'kukei ver2 start
        mintKukeiFlg = basKikiFlg_N.Is_KukeiBuzai(basSetData.GetKikiFlg_N(mstrHinban))
        'kukei ver2 end
        mstrHinmei = frmHinSelect.MstrTypeName
        ' The shape type is taken over only for "U" elements.
        If StrSubStrings(1) = "U" Then
            mintShapeType = frmHinSelect.MintShapeType
        End If

        frmHinSelect.Dispose()

        mintFaceCnt_R = 0
        mintFaceCnt_L = 0
        mintFaceCnt_U = 0
        mintFaceCnt_D = 0

        ' Clears the work list so entries from an earlier pick do not reappear as rows.
        For Sindex = 0 To 19
            ConPointWork(Sindex).Face = ""
            ConPointWork(Sindex).Dsize = 0
            ConPointWork(Sindex).Syu = ""
        Next Sindex
        ' Each query row with a non-null duct fills entries 0 (face L) and 1 (face R), restarting
        ' at 0, so with several matching rows the last one wins; a kigou other than S or U
        ' produces no points and an empty grid.
        Select Case StrSubStrings(1)
            Case "S"
                gcmdMst.CommandText = "select * from tbl_Tugite WHERE PN_Tugite='" & Replace(mstrHinban, "'", "''") & "' Order by PN_Tugite"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    If IsDBNull(gdbRDMst("duct")) = False Then
                        Sindex = 0
                        'add 20091204 ﾀﾞｸﾄ径を追加
                        ConPointWork(Sindex).Face = "L"
                        ' A flag of 11 stores W/H of 999 with Dsize 0, a flag of 10 stores Dsize
                        ' 999, and any other flag uses the duct value as read.
                        If basKikiFlg_N.Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 11 Then
                            ConPointWork(Sindex).Dsize = 0
                            ConPointWork(Sindex).DsizeW = 999
                            ConPointWork(Sindex).DsizeH = 999
                        ElseIf basKikiFlg_N.Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 10 Then
                            ConPointWork(Sindex).Dsize = 999
                            ConPointWork(Sindex).DsizeW = 0
                            ConPointWork(Sindex).DsizeH = 0
                        Else
                            ConPointWork(Sindex).Dsize = gdbRDMst("duct")
                            ConPointWork(Sindex).DsizeW = 0
                            ConPointWork(Sindex).DsizeH = 0
                        End If
                        mintFaceCnt_L = mintFaceCnt_L + 1
                        Sindex = Sindex + 1
                        ConPointWork(Sindex).Face = "R"
                        If basKikiFlg_N.Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 11 Then
                            ConPointWork(Sindex).Dsize = 0
                            ConPointWork(Sindex).DsizeW = 999
                            ConPointWork(Sindex).DsizeH = 999
                        ElseIf basKikiFlg_N.Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 10 Then
                            ConPointWork(Sindex).Dsize = 999
                            ConPointWork(Sindex).DsizeW = 0
                            ConPointWork(Sindex).DsizeH = 0
                        Else
                            ConPointWork(Sindex).Dsize = gdbRDMst("duct")
                            ConPointWork(Sindex).DsizeW = 0
                            ConPointWork(Sindex).DsizeH = 0
                        End If
                        mintFaceCnt_R = mintFaceCnt_R + 1
                        Sindex = Sindex + 1
                    End If
                    '20091204
                Loop
                gdbRDMst.Close()
            Case "U"
                gcmdMst.CommandText = "select * from tbl_damper WHERE PN_Damper='" & Replace(mstrHinban, "'", "''") & "' Order by PN_Damper"
                gdbRDMst = gcmdMst.ExecuteReader

                Do While gdbRDMst.Read
                    If IsDBNull(gdbRDMst("duct")) = False Then
                        Sindex = 0
                        ConPointWork(Sindex).Face = "L"
                        'add 20091204 ﾀﾞｸﾄ径を追加
                        If basKikiFlg_N.Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 21 Or basKikiFlg_N.Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 31 Then
                            ConPointWork(Sindex).Dsize = 0
                            ConPointWork(Sindex).DsizeW = 999
                            ConPointWork(Sindex).DsizeH = 999
                        ElseIf basKikiFlg_N.Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 20 Or basKikiFlg_N.Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 30 Then
                            ConPointWork(Sindex).Dsize = 999
                            ConPointWork(Sindex).DsizeW = 0
                            ConPointWork(Sindex).DsizeH = 0
                        Else
                            ConPointWork(Sindex).Dsize = gdbRDMst("duct") * 1000
                            ConPointWork(Sindex).DsizeW = 0
                            ConPointWork(Sindex).DsizeH = 0
                        End If
                        mintFaceCnt_L = mintFaceCnt_L + 1
                        Sindex = Sindex + 1
                        ConPointWork(Sindex).Face = "R"
                        'add 20091204 ﾀﾞｸﾄ径を追加
                        If basKikiFlg_N.Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 21 Or basKikiFlg_N.Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 31 Then
                            ConPointWork(Sindex).Dsize = 0
                            ConPointWork(Sindex).DsizeW = 999
                            ConPointWork(Sindex).DsizeH = 999
                        ElseIf basKikiFlg_N.Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 20 Or basKikiFlg_N.Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 30 Then
                            ConPointWork(Sindex).Dsize = 999
                            ConPointWork(Sindex).DsizeW = 0
                            ConPointWork(Sindex).DsizeH = 0
                        Else
                            ConPointWork(Sindex).Dsize = gdbRDMst("duct") * 1000
                            ConPointWork(Sindex).DsizeW = 0
                            ConPointWork(Sindex).DsizeH = 0
                        End If
                        mintFaceCnt_R = mintFaceCnt_R + 1
                        Sindex = Sindex + 1
                    End If
                Loop
                gdbRDMst.Close()
                '～20090703
        End Select

        idxSet = 1
        styleTugite = flexSetuzoku.Styles.Add("emp")
        styleTugite.DataType = System.Type.GetType("System.String")

        styleTugite = flexSetuzoku.Styles.Add("bool")
        styleTugite.DataType = System.Type.GetType("System.Boolean")
        styleTugite.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

        intSyucnt = 0
        idxSetBak = 0
        Dempcnt = 0
        ' The grid is rebuilt from row 1; every entry with a positive Dsize or DsizeW becomes a
        ' row, so the 999 values count as well.
        flexSetuzoku.Rows.Count = 1
        For Sindex = 0 To 19
            If ConPointWork(Sindex).Dsize > 0 Or ConPointWork(Sindex).DsizeW > 0 Then
                flexSetuzoku.Rows.Count = flexSetuzoku.Rows.Count + 1
                flexSetuzoku(idxSet, 0) = ConPointWork(Sindex).Syu
                flexSetuzoku(idxSet, 2) = ConPointWork(Sindex).Dsize
                'add 20120217 start
                flexSetuzoku(idxSet, 3) = ConPointWork(Sindex).DsizeW
                flexSetuzoku(idxSet, 4) = ConPointWork(Sindex).DsizeH
                'add 20120217 end
                If StrSubStrings(1) <> "J" Then
                    If idxSet = 1 Then
                        flexSetuzoku(idxSet, 0) = "元"
                    Else
                        flexSetuzoku(idxSet, 0) = "先"
                    End If
                End If
                ' Sub number and hidden BuzaiSubNo both equal the row position, e.g. 1 and 2 for
                ' the L and R points.
                flexSetuzoku(idxSet, 1) = idxSet
                flexSetuzoku(idxSet, 10) = idxSet
                idxSet = idxSet + 1
            End If
        Next Sindex

        '接続先寸法の設定
        For idxSet = 1 To flexSetuzoku.Rows.Count - 1

            '20170126 start
            If idxSet < flexSetuzokuBak.Rows.Count Then
                Dempcnt = idxSet
                flexSetuzoku(idxSet, 5) = flexSetuzokuBak(Dempcnt, 5)
                flexSetuzoku(idxSet, 6) = flexSetuzokuBak(Dempcnt, 6)
                flexSetuzoku(idxSet, 7) = flexSetuzokuBak(Dempcnt, 7)
                flexSetuzoku(idxSet, 11) = flexSetuzokuBak(Dempcnt, 11)
                flexSetuzoku(idxSet, 12) = flexSetuzokuBak(Dempcnt, 12)
                flexSetuzoku(idxSet, 14) = flexSetuzokuBak(Dempcnt, 14)
                flexSetuzoku(idxSet, 15) = flexSetuzokuBak(Dempcnt, 15)
                flexSetuzoku(idxSet, 13) = flexSetuzokuBak(Dempcnt, 13)
                'kukei start
                Select Case mintKukeiFlg - 10
                    Case 1, 11, 21, 31
                        flexSetuzoku(idxSet, 2) = 0
                        If flexSetuzokuBak(Dempcnt, 6) > 0 Then
                            flexSetuzoku(idxSet, 3) = flexSetuzokuBak(Dempcnt, 6)
                            flexSetuzoku(idxSet, 4) = flexSetuzokuBak(Dempcnt, 7)
                        End If
                    Case 0, 10, 20, 30
                        If flexSetuzokuBak(Dempcnt, 5) > 0 Then
                            flexSetuzoku(idxSet, 2) = flexSetuzokuBak(Dempcnt, 5)
                        End If
                        flexSetuzoku(idxSet, 3) = 0
                        flexSetuzoku(idxSet, 4) = 0
                End Select
                'kukei end
            End If
            '20170126 end
        Next idxSet

        ' Here NonUse gets a check box only for sub numbers above 1, so row 1, sub number 1, stays
        ' plain text.
        For idxSet = 1 To flexSetuzoku.Rows.Count - 1
            With flexSetuzoku
                If basCommon.CIntSafty(.Item(idxSet, frmPropS.SetuzokuIndex.SubNo)) > 1 Then
                    flexSetuzoku.SetCellStyle(idxSet, 9, "bool")
                Else
                    flexSetuzoku.SetCellStyle(idxSet, 9, "emp")
                End If

                ' Rows with partner ID 0 are not looked up; a match refreshes the partner sizes,
                ' the MintDsize fields and the link coordinates from flexPoint, as Activated does.
                If flexSetuzoku(idxSet, 11) = 0 Then
                    flexSetuzoku.SetCellStyle(idxSet, 8, "emp")
                Else
                    flexSetuzoku.SetCellStyle(idxSet, 8, "bool")
                    For idxpoint = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint(idxpoint, 0) = .Item(idxSet, frmPropS.SetuzokuIndex.AiteID) And _
                            frmMain.flexPoint(idxpoint, 8) = .Item(idxSet, frmPropS.SetuzokuIndex.BuzaiSubNo) Then
                            .Item(idxSet, frmPropS.SetuzokuIndex.AiteDsize) = frmMain.flexPoint(idxpoint, 6)
                            If idxSet = 1 Then
                                MintDsize_D1 = basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.Dsize))
                            Else
                                MintDsize_D2 = basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.Dsize))
                            End If

                            'add 20120217 start
                            If basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.DsizeW)) > 0 Then
                                .Item(idxSet, frmPropS.SetuzokuIndex.AiteDsizeW) = frmMain.flexPoint(idxpoint, 11)
                                '接続先寸法W
                                If idxSet = 1 Then
                                    MintDsize_W1 = basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.DsizeW))
                                Else
                                    MintDsize_W2 = basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.DsizeW))
                                End If
                                '接続先寸法H
                                .Item(idxSet, frmPropS.SetuzokuIndex.AiteDsizeH) = frmMain.flexPoint(idxpoint, 12)
                                If idxSet = 1 Then
                                    MintDsize_H1 = basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.DsizeH))
                                Else
                                    MintDsize_H2 = basCommon.CIntSafty(frmMain.flexPoint(idxpoint, basSetDuctA.PointIndex.DsizeH))
                                End If
                            Else
                                If idxSet = 1 Then
                                    MintDsize_W1 = 0
                                    MintDsize_H1 = 0
                                Else
                                    MintDsize_W2 = 0
                                    MintDsize_H2 = 0
                                End If
                            End If
                            'kukei start
                            Select Case mintKukeiFlg - 10
                                Case 1, 11, 21, 31
                                    flexSetuzoku(idxSet, 2) = 0
                                    If frmMain.flexPoint(idxpoint, 11) > 0 Then
                                        flexSetuzoku(idxSet, 3) = frmMain.flexPoint(idxpoint, 11)
                                        flexSetuzoku(idxSet, 4) = frmMain.flexPoint(idxpoint, 12)
                                    End If
                                Case 0, 10, 20, 30
                                    If frmMain.flexPoint(idxpoint, 6) > 0 Then
                                        flexSetuzoku(idxSet, 2) = frmMain.flexPoint(idxpoint, 6)
                                    End If
                                    flexSetuzoku(idxSet, 3) = 0
                                    flexSetuzoku(idxSet, 4) = 0
                            End Select
                            'kukei end
                            'Link座標の設定
                            .Item(idxSet, frmPropS.SetuzokuIndex.X) = frmMain.flexPoint(idxpoint, 3)
                            .Item(idxSet, frmPropS.SetuzokuIndex.Y) = frmMain.flexPoint(idxpoint, 4)
                            'add 20120217 end
                            Exit For
                        End If
                    Next idxpoint
                End If
            End With

        Next idxSet

        'kukei ver2 start
        Select Case mintKukeiFlg
            Case 11, 21, 31, 41
                flexSetuzoku.Cols(frmPropS.SetuzokuIndex.Dsize).WidthDisplay = 0
                flexSetuzoku.Cols(frmPropS.SetuzokuIndex.DsizeW).WidthDisplay = 45
                flexSetuzoku.Cols(frmPropS.SetuzokuIndex.DsizeH).WidthDisplay = 45
            Case Else
                flexSetuzoku.Cols(frmPropS.SetuzokuIndex.Dsize).WidthDisplay = 45
                flexSetuzoku.Cols(frmPropS.SetuzokuIndex.DsizeW).WidthDisplay = 0
                flexSetuzoku.Cols(frmPropS.SetuzokuIndex.DsizeH).WidthDisplay = 0
        End Select
        'kukei end

        'add 20120217 start
        Select Case mintKukeiFlg
            Case 11, 21, 31, 41
                flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsize).WidthDisplay = 45
                flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsizeW).WidthDisplay = 45
                flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsizeH).WidthDisplay = 45
            Case Else
                flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsize).WidthDisplay = 45

                If basCommon.CIntSafty(flexSetuzoku(1, frmPropS.SetuzokuIndex.AiteDsizeW)) = 0 And _
                    basCommon.CIntSafty(flexSetuzoku(2, frmPropS.SetuzokuIndex.AiteDsizeH)) = 0 Then
                    '縦も横も空:幅０
                    flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsizeW).WidthDisplay = 0
                    flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsizeH).WidthDisplay = 0
                Else
                    '少なくともどちらか片方が空ではない時は開ける
                    flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsizeW).WidthDisplay = 45
                    flexSetuzoku.Cols(frmPropS.SetuzokuIndex.AiteDsizeH).WidthDisplay = 45
                End If
        End Select

        'add 20120217 end

        '*************************************************************
        '接続口ラベル位置設定
        '*************************************************************
        With lblKoumoku
            .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + 1
            .Width = flexSetuzoku.Cols(2).WidthDisplay + flexSetuzoku.Cols(3).WidthDisplay + flexSetuzoku.Cols(4).WidthDisplay
        End With
        '*************************************************************
        'ダクトラベル位置設定
        '*************************************************************
        With lblDuctKoumoku
            .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + flexSetuzoku.Cols(2).WidthDisplay + flexSetuzoku.Cols(3).WidthDisplay + flexSetuzoku.Cols(4).WidthDisplay + 2
            .Width = flexSetuzoku.Cols(5).WidthDisplay + flexSetuzoku.Cols(6).WidthDisplay + flexSetuzoku.Cols(7).WidthDisplay + flexSetuzoku.Cols(8).WidthDisplay + flexSetuzoku.Cols(9).WidthDisplay
        End With

        OK_Button.Focus()

    End Sub

    ''' <summary>
    ''' Closes without writing anything back to strStrings, flexBuzai or flexPoint.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only returns focus to OK_Button; the NOx filter handler below does the same.
    ''' </summary>
    Private Sub cboFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OK_Button.Focus()
    End Sub

    Private Sub cboNOxFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OK_Button.Focus()
    End Sub

End Class
