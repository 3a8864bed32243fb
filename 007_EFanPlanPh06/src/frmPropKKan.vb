' Dialog that shows the part number of one selected drawing symbol, its connection ports and their
' partner ports, and writes the user's port edits back into frmMain's port grid (flexPoint) and
' part grid (flexBuzai). Load places the window and sets Tag to "Initialize". The first Activated
' event then reads the selected Zukei's comma-separated strStrings, fills flexSetuzoku from the
' flexPoint rows owned by the part, copies the grid into flexSetuzokuBak and draws a preview
' through DispImage. cmdHinban swaps in another part through frmHinSelect, rebuilds the port rows
' and carries partner data over from the backup by row position. OK_Button checks the minimum port
' count and the ζ values, then clears or marks links in flexPoint from the Kaizyo and NonUse
' checkboxes, while Cancel closes without writing to either grid.
Option Strict OFF
Option Explicit ON
Imports C1.Win.C1FlexGrid
Public Class frmPropKKan

    '↓追加 20090618
#Region "列挙体"
    ''' <summary>
    ''' 接続先一覧のComboColumnインデックス
    ''' </summary>
    Public Enum SetuzokuIndex As Integer
        ''' <summary>
        ''' Values are column positions in flexSetuzoku, 0 to 15, matching Cols.Count = 16 set in
        ''' InitiailizeControl; BuzaiSubNo through Y are hidden columns holding the link data that
        ''' OK_Button reads back.
        ''' </summary>
        RASA = 0
        SubNo
        Dsize
        DsizeW
        DsizeH
        AiteDsize
        AiteDsizeW
        AiteDsizeH
        ''' <summary>
        ''' Checkbox column: only rows with a real partner get the bool style, and OK_Button unlinks
        ''' both ends for checked rows.
        ''' </summary>
        Kaizyo
        ''' <summary>
        ''' Checkbox column, given the bool style only on rows whose SubNo is 1 or more; when
        ''' checked, OK_Button records the port in flexPoint with partner ID 9999 and symbol "Z".
        ''' </summary>
        NonUse
        BuzaiSubNo
        ''' <summary>
        ''' Partner part ID: 0 means unconnected and 9999 marks a port set unused, both by this
        ''' form's own handling.
        ''' </summary>
        AiteID
        AiteSubNo
        AiteKigou
        X
        Y
    End Enum
#End Region
    '↑追加 20090618
    Dim mAiteID(1) As Short
    Dim mAiteSubNo(1) As Short
    ''' <summary>
    ''' Current part number. It starts as strStrings field 7 and is replaced by cmdHinban, while
    ''' lblHinban.Tag keeps the starting value so OK_Button can tell whether it changed.
    ''' </summary>
    Dim mstrHinban As String
    ''' <summary>
    ''' Set only by cmdHinban; OK_Button and DispImage put it into strStrings field 3.
    ''' </summary>
    Dim mstrHinmei As String
    Dim mintKikiFlg As Short
    Dim MintKikiType As Short
    ''' <summary>
    ''' Size returned by frmHinSelect; written to flexBuzai column 8 only when OK_Button sees a
    ''' changed part number.
    ''' </summary>
    Dim MintDsize As Short
    Dim MintDsize_D1 As Short
    Dim MintDsize_W1 As Short
    Dim MintDsize_H1 As Short
    Dim MintDsize_D2 As Short
    Dim MintDsize_W2 As Short
    Dim MintDsize_H2 As Short
    Dim MstrKigou As String
    Dim dintBuzaiID As Short
    Dim mintSizeD As Short
    Dim mintSizeW As Short
    ''' <summary>
    ''' Working port list that cmdHinban builds for a newly chosen part. Entries 0 to 19 are cleared
    ''' and scanned, and DispImage with intSW 1 draws from this list instead of the Zukei's own
    ''' ports.
    ''' </summary>
    Dim ConPointWork(20) As POINTPROP

    Dim mintFaceCnt_R As Short
    Dim mintFaceCnt_L As Short
    Dim mintFaceCnt_U As Short
    Dim mintFaceCnt_D As Short
    ''' <summary>
    ''' Becomes 1 only after the Activated initialization has run, so FormClosing saves the window
    ''' position only for a form that was fully set up.
    ''' </summary>
    Dim mintInfoWindowSw As Short = 0
    ''' <summary>
    ''' Taken from frmHinSelect only for symbols whose field 1 is "C". OK_Button picks the preview
    ''' size constants from it, and DispImage writes it into field 10, putting 5 in place of 0.
    ''' </summary>
    Dim mintShapeType As Short
    Dim mstrColorCodeName As String
    Dim optColorCode(4) As RadioButton
    Dim strColorName(4) As String
    ''' <summary>
    ''' Set by chkZetaHand to 1 when the part's KikiFlg_N allows hand-entered ζ values; OK_Button
    ''' and GetZeta branch on it.
    ''' </summary>
    Dim mintZetaHand As Short = 0
    ''' <summary>
    ''' Holds the result of Is_KukeiBuzai. The values 11, 21, 31 and 41 switch the own-size display
    ''' to the W and H columns, and 10, 20, 30 and 40 switch it to the single Dsize column.
    ''' </summary>
    Dim mintKukeiFlg As Short = 0

    ''' <summary>
    ''' Called once from the Activated initialization, before any rows are added. It fixes the
    ''' grid's column count and hidden columns, positions the two caption labels and hides the ζ
    ''' inputs until chkZetaHand decides.
    ''' </summary>
    Private Sub InitiailizeControl()

        With Me
            .KeyPreview = True
        End With

        With flexSetuzoku
            .Rows.Count = 1
            .Cols.Count = 16

            ' Columns 10 to 15 hold link data and coordinates and are never shown. Columns 6 and 7
            ' are zeroed here but given width 45 further down, and Activated later decides their
            ' final width.
            .Cols(6).WidthDisplay = 0
            .Cols(7).WidthDisplay = 0
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
            .Cols(12).WidthDisplay = 0
            .Cols(13).WidthDisplay = 0
            .Cols(14).WidthDisplay = 0
            .Cols(15).WidthDisplay = 0

            .SetData(0, SetuzokuIndex.DsizeW, " 横(W)")
            .SetData(0, SetuzokuIndex.DsizeH, " 縦(H)")

            .Cols(SetuzokuIndex.DsizeW).WidthDisplay = 0
            .Cols(3).WidthDisplay = 0
            .SetData(0, SetuzokuIndex.AiteDsize, " ﾀﾞｸﾄ径")
            .SetData(0, SetuzokuIndex.AiteDsizeW, " 横(W)")
            .SetData(0, SetuzokuIndex.AiteDsizeH, " 縦(H)")
            .Cols(SetuzokuIndex.AiteDsize).WidthDisplay = 45
            .Cols(SetuzokuIndex.AiteDsizeW).WidthDisplay = 45
            .Cols(SetuzokuIndex.AiteDsizeH).WidthDisplay = 45

        End With

        With lblKoumoku
            ' lblKoumoku is set one row-height above the grid, starting after columns 0 and 1 and
            ' spanning columns 2 to 4, so it acts as a caption over the own-size columns;
            ' Activated lays it out again once mintKukeiFlg is known.
            .Height = flexSetuzoku.Rows(0).HeightDisplay
            .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + 1
            .Top = flexSetuzoku.Top - lblKoumoku.Height + 1
            .Width = flexSetuzoku.Cols(2).WidthDisplay + flexSetuzoku.Cols(3).WidthDisplay + flexSetuzoku.Cols(4).WidthDisplay + 2
        End With

        With lblDuctKoumoku
            .Height = flexSetuzoku.Rows(0).HeightDisplay
            .Left = lblKoumoku.Left + lblKoumoku.Width
            .Top = flexSetuzoku.Top - lblDuctKoumoku.Height + 1
            .Width = flexSetuzoku.Cols(5).WidthDisplay + flexSetuzoku.Cols(6).WidthDisplay + flexSetuzoku.Cols(7).WidthDisplay + 2
        End With

        strColorName(0) = "Yellow"
        strColorName(1) = "Blue"
        strColorName(2) = "Cyan"
        strColorName(3) = "SandyBrown"
        strColorName(4) = "Pink"

        ' The ζ boxes start hidden with the IME off, so keystrokes reach txtZeta_KeyPress directly
        ' instead of through composition.
        With txtZetaSA
            .Visible = False
            .ImeMode = Windows.Forms.ImeMode.Off
        End With

        With txtZetaRA
            .Visible = False
            .ImeMode = Windows.Forms.ImeMode.Off
        End With

    End Sub

    ''' <summary>
    ''' Does its work only on the first activation after Load, when Tag is "Initialize". Later
    ''' activations, such as returning from frmHinSelect, fall straight through.
    ''' </summary>
    Private Sub frmPropKKan_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim strHinban As String
        Dim strHinmei As String
        Dim i As Short
        Dim j As Short
        Dim buf As Single
        Dim tmpZukei As Zukei = Nothing
        Dim arrStr(-1) As String
        Dim intSize As Short
        Dim intKD2 As Short
        Dim intSA As Short
        Dim intKikiFlg As Integer = 0
        Dim strValue As String = ""
        Dim intSetuzokuCnt As Short = 0
        Dim intUko As Short = 0

        'フォームの初期化
        If Tag = "Initialize" Then

            ' Tag is changed before the work starts, so any further Activated event raised during
            ' initialization does not run this block a second time.
            Tag = "InitStart"

            Call InitiailizeControl()

            ' The selected symbol is the first Zukei in mcolZukeis that has blnSelect set.
            For Each tmpZukei In mcolZukeis
                If tmpZukei.blnSelect = True Then
                    Exit For
                End If
            Next

            ' Fields used from strStrings are 1 into MstrKigou, 2 KikiType, 3 the name, 5 the
            ' Hontai ID, 6 the part ID and 7 the part number. A string with one field or none
            ' skips the whole fill.
            intSize = SplitStringByDelimiter(tmpZukei.strStrings, arrStr, ",")
            If intSize > 1 Then

                strHinmei = arrStr(3) & " 品番：" & arrStr(7)
                'レイアウトが確定しないタイトルバーに、品名を表示する
                Me.Text = String.Format("{0} の情報", strHinmei)

                '//2007/08/12 レイアウトが確定しないタイトルバーに、拡大率を表示する
                strValue = ""
                ' A Scale_S of 0 is shown as "1 倍" and any other value as itself, so 1.5 gives
                ' "1.5 倍".
                If tmpZukei.Scale_S = 0 Then
                    strValue = "1 倍"
                Else
                    strValue = tmpZukei.Scale_S & " 倍"
                End If
                Me.Text = Me.Text & "　　　　（シンボル描画倍率：" & strValue & "）"
                '//-----------------------------------------------

                mintHontaiID = arrStr(5)
                ' dintBuzaiID is the key for every flexPoint and flexBuzai lookup that follows in
                ' this handler.
                dintBuzaiID = arrStr(6)
                lblHinban.Text = arrStr(7)
                lblHinban.Tag = arrStr(7)
                mstrHinban = arrStr(7)
                MintKikiType = arrStr(2)
                MstrKigou = arrStr(1)

                intKikiFlg = GetKikiFlg_N(mstrHinban)

                mintKukeiFlg = Is_KukeiBuzai(intKikiFlg)

                ' Decides which own-size columns are visible before the caption labels are laid
                ' out again below.
                Select Case mintKukeiFlg
                    Case 11, 21, 31, 41
                        With flexSetuzoku
                            .Cols(SetuzokuIndex.Dsize).WidthDisplay = 0
                            .Cols(SetuzokuIndex.DsizeW).WidthDisplay = 45
                            .Cols(SetuzokuIndex.DsizeH).WidthDisplay = 45
                        End With
                    Case Else
                        With flexSetuzoku
                            .Cols(SetuzokuIndex.Dsize).WidthDisplay = 45
                            .Cols(SetuzokuIndex.DsizeW).WidthDisplay = 0
                            .Cols(SetuzokuIndex.DsizeH).WidthDisplay = 0
                        End With
                End Select

                ' Both captions are re-laid over the visible columns; a hidden column adds 0 to
                ' the sums.
                With lblKoumoku
                    .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + 1
                    .Width = flexSetuzoku.Cols(SetuzokuIndex.Dsize).WidthDisplay + flexSetuzoku.Cols(SetuzokuIndex.DsizeW).WidthDisplay + flexSetuzoku.Cols(SetuzokuIndex.DsizeH).WidthDisplay
                End With

                With lblDuctKoumoku
                    .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + flexSetuzoku.Cols(2).WidthDisplay + flexSetuzoku.Cols(3).WidthDisplay + flexSetuzoku.Cols(4).WidthDisplay + 2
                    .Width = flexSetuzoku.Cols(5).WidthDisplay + flexSetuzoku.Cols(6).WidthDisplay + flexSetuzoku.Cols(7).WidthDisplay
                End With

                ' chkZetaHand must run before the ζ boxes are filled, because GetZeta returns a
                ' stored value only when mintZetaHand is 1.
                Call chkZetaHand(mstrHinban)

                If mintZetaHand = 1 Then
                    buf = 0
                    intSA = 0

                    intSA = 1
                    ' intSA 1 reads the SA value and 0 the RA value; GetZeta gives 99 when the
                    ' stored value is 0 or the part row is missing.
                    buf = GetZeta(mstrHinban, intSA, dintBuzaiID)
                    txtZetaSA.Text = buf

                    intSA = 0
                    buf = GetZeta(mstrHinban, intSA, dintBuzaiID)
                    txtZetaRA.Text = buf

                End If

                Dim j1 As Short

                ' Moves the cursor of frmMain's part grid to the row whose column 2 holds this
                ' part ID.
                For j1 = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(j1, 2) = dintBuzaiID Then
                        frmMain.flexBuzai.Row = j1
                        Exit For
                    End If
                Next

                ' strHinban here holds field 3, which is shown as a second, indented line under
                ' the part number in lblHinban.
                strHinban = arrStr(3)
                lblHinban.Text = lblHinban.Text & vbCrLf & "  " & strHinban
                j = 1

                With flexSetuzoku
                    Dim str As CellStyle
                    'デフォルトの文字書式の設定
                    str = .Styles.Add("emp")
                    str.DataType = Type.GetType("System.String")

                    'チェックボックスのセルスタイルを設定
                    str = .Styles.Add("bool")
                    str.DataType = Type.GetType("System.Boolean")
                    str.ImageAlign = ImageAlignEnum.CenterCenter

                End With

                ' Each flexPoint row owned by this part (column 0 equal to the part ID) adds one
                ' grid row. Columns 6, 11 and 12 give own sizes, column 1 the own sub number, and
                ' columns 7, 8 and 9 the partner ID, partner sub number and partner symbol. Column
                ' 5 goes to column 0 but is replaced at once by the colour label.
                For i = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(i, 0) = dintBuzaiID Then
                        With flexSetuzoku
                            .Rows.Count = .Rows.Count + 1

                            .Item(j, 0) = frmMain.flexPoint.Item(i, 5)
                            .Item(j, SetuzokuIndex.Dsize) = frmMain.flexPoint.Item(i, 6)
                            .Item(j, SetuzokuIndex.DsizeW) = frmMain.flexPoint.Item(i, 11)
                            .Item(j, SetuzokuIndex.DsizeH) = frmMain.flexPoint.Item(i, 12)
                            .Item(j, SetuzokuIndex.BuzaiSubNo) = frmMain.flexPoint.Item(i, 1)
                            .Item(j, SetuzokuIndex.AiteID) = frmMain.flexPoint.Item(i, 7)
                            .Item(j, SetuzokuIndex.AiteSubNo) = frmMain.flexPoint.Item(i, 8)
                            .Item(j, SetuzokuIndex.AiteKigou) = frmMain.flexPoint.Item(i, 9)
                            ' The first port is labelled 赤 and every later one 青, matching lbl_U
                            ' and lbl_D set in DispImage.
                            If j = 1 Then
                                .Item(j, 0) = "赤"
                            Else
                                .Item(j, 0) = "青"
                            End If

                            ' SubNo is numbered only when there are three or more ports. At row 3
                            ' intSetuzokuCnt reaches 2, so row 3 gets 2 and row 2 is filled back
                            ' with 1, and row 4 would get 3. Row 1 never gets a number, and with
                            ' two ports neither row does.
                            If j > 1 Then
                                intSetuzokuCnt = intSetuzokuCnt + 1
                                If intSetuzokuCnt > 1 Then
                                    .Item(j, 1) = intSetuzokuCnt
                                    If intSetuzokuCnt = 2 Then
                                        .Item(j - 1, 1) = intSetuzokuCnt - 1
                                    End If
                                End If
                            End If

                            j = j + 1
                        End With
                    End If
                Next

                '接続先一覧の設定
                For i = 1 To flexSetuzoku.Rows.Count - 1
                    With flexSetuzoku
                        ' Rows whose SubNo reads below 1, such as unnumbered rows, get the plain
                        ' style and so show no unused checkbox.
                        intUko = CIntSafty(.Item(i, SetuzokuIndex.SubNo))

                        '接続ありチェックの設定
                        If intUko >= 1 Then
                            .SetCellStyle(i, SetuzokuIndex.NonUse, "bool")
                        Else
                            .SetCellStyle(i, SetuzokuIndex.NonUse, "emp")
                        End If

                        ' A stored partner ID of 9999 is how OK_Button records an unused port, so
                        ' it comes back here as a checked box.
                        If .Item(i, SetuzokuIndex.AiteID) = 9999 Then
                            .Item(i, SetuzokuIndex.NonUse) = True
                        End If

                        '開状況の設定
                        If .Item(i, SetuzokuIndex.AiteID) = 0 Or .Item(i, SetuzokuIndex.AiteID) = 9999 Then
                            .SetCellStyle(i, SetuzokuIndex.Kaizyo, "emp")

                        Else
                            .SetCellStyle(i, SetuzokuIndex.Kaizyo, "bool")

                            ' Finds the partner's port: the flexPoint row owned by AiteID whose
                            ' partner sub number (column 8) equals this port's BuzaiSubNo. j can
                            ' be reused because the row-filling loop above has finished with it.
                            For j = 1 To frmMain.flexPoint.Rows.Count - 1
                                If frmMain.flexPoint.Item(j, 0) = .Item(i, SetuzokuIndex.AiteID) And _
                                   frmMain.flexPoint.Item(j, 8) = .Item(i, SetuzokuIndex.BuzaiSubNo) Then

                                    .Item(i, SetuzokuIndex.AiteDsize) = frmMain.flexPoint.Item(j, 6)
                                    ' The partner sizes of row 1 go to the *1 fields and those of
                                    ' every other row to the *2 fields, so with three or more
                                    ' ports the last matched row wins.
                                    If i = 1 Then
                                        MintDsize_D1 = CIntSafty(frmMain.flexPoint.Item(j, basSetDuctA.PointIndex.Dsize))
                                    Else
                                        MintDsize_D2 = CIntSafty(frmMain.flexPoint.Item(j, basSetDuctA.PointIndex.Dsize))
                                    End If

                                    '相手口のDsizeWを設定する
                                    intKD2 = CIntSafty(frmMain.flexPoint.Item(j, basSetDuctA.PointIndex.DsizeW))
                                    ' Partner W and H are copied only when the partner's W is
                                    ' above 0; otherwise the stored W and H for that side are
                                    ' zeroed.
                                    If intKD2 > 0 Then
                                        .Item(i, SetuzokuIndex.AiteDsizeW) = frmMain.flexPoint.Item(j, 11)
                                        If i = 1 Then
                                            MintDsize_W1 = CIntSafty(frmMain.flexPoint.Item(j, basSetDuctA.PointIndex.DsizeW))
                                        Else
                                            MintDsize_W2 = CIntSafty(frmMain.flexPoint.Item(j, basSetDuctA.PointIndex.DsizeW))
                                        End If
                                        .Item(i, SetuzokuIndex.AiteDsizeH) = frmMain.flexPoint.Item(j, 12)
                                        If i = 1 Then
                                            MintDsize_H1 = CIntSafty(frmMain.flexPoint.Item(j, basSetDuctA.PointIndex.DsizeH))
                                        Else
                                            MintDsize_H2 = CIntSafty(frmMain.flexPoint.Item(j, basSetDuctA.PointIndex.DsizeH))
                                        End If
                                    Else
                                        If i = 1 Then
                                            MintDsize_W1 = 0
                                            MintDsize_H1 = 0
                                        Else
                                            MintDsize_W2 = 0
                                            MintDsize_H2 = 0
                                        End If
                                    End If

                                    ' With the W/H flags, the own size shows the partner's W and H
                                    ' when the partner has a positive W. With the Dsize flags, it
                                    ' shows the partner's Dsize when that is positive. Any other
                                    ' flag value leaves the own sizes as read from flexPoint.
                                    Select Case mintKukeiFlg
                                        Case 11, 21, 31, 41
                                            .Item(i, SetuzokuIndex.Dsize) = 0

                                            '相手口のSizeWを設定する
                                            If frmMain.flexPoint.Item(j, 11) > 0 Then
                                                .Item(i, SetuzokuIndex.DsizeW) = frmMain.flexPoint.Item(j, 11)
                                                .Item(i, SetuzokuIndex.DsizeH) = frmMain.flexPoint.Item(j, 12)
                                            End If
                                        Case 10, 20, 30, 40
                                            If frmMain.flexPoint.Item(j, 6) > 0 Then
                                                .Item(i, SetuzokuIndex.Dsize) = frmMain.flexPoint.Item(j, 6)
                                            End If
                                            .Item(i, SetuzokuIndex.DsizeW) = 0
                                            .Item(i, SetuzokuIndex.DsizeH) = 0
                                    End Select

                                    ' Partner coordinates go to the hidden X and Y columns;
                                    ' cmdHinban later copies them back from the backup by row.
                                    .Item(i, SetuzokuIndex.X) = frmMain.flexPoint.Item(j, 3)
                                    .Item(i, SetuzokuIndex.Y) = frmMain.flexPoint.Item(j, 4)

                                    Exit For
                                End If
                            Next
                        End If
                    End With
                Next i

                ' Partner W and H columns are always shown for the W/H flags; for other flags the
                ' test below decides.
                Select Case mintKukeiFlg
                    Case 11, 21, 31, 41
                        With flexSetuzoku
                            .Cols(SetuzokuIndex.AiteDsize).WidthDisplay = 45
                            .Cols(SetuzokuIndex.AiteDsizeW).WidthDisplay = 45
                            .Cols(SetuzokuIndex.AiteDsizeH).WidthDisplay = 45
                        End With

                    Case Else
                        With flexSetuzoku
                            .Cols(SetuzokuIndex.AiteDsize).WidthDisplay = 45

                            ' The W/H partner columns stay hidden only when row 1's W and row 2's
                            ' H are both zero or absent.
                            If (.Rows.Count < 2 OrElse CIntSafty(flexSetuzoku.Item(1, SetuzokuIndex.AiteDsizeW)) = 0) And _
                               (.Rows.Count < 3 OrElse CIntSafty(flexSetuzoku.Item(2, SetuzokuIndex.AiteDsizeH)) = 0) Then
                                .Cols(SetuzokuIndex.AiteDsizeW).WidthDisplay = 0
                                .Cols(SetuzokuIndex.AiteDsizeH).WidthDisplay = 0
                            Else
                                .Cols(SetuzokuIndex.AiteDsizeW).WidthDisplay = 45
                                .Cols(SetuzokuIndex.AiteDsizeH).WidthDisplay = 45
                            End If

                        End With

                End Select

                ' Captions are laid out again now that the partner columns have their final
                ' widths.
                With lblKoumoku
                    .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + 1
                    .Width = flexSetuzoku.Cols(SetuzokuIndex.Dsize).WidthDisplay + flexSetuzoku.Cols(SetuzokuIndex.DsizeW).WidthDisplay + flexSetuzoku.Cols(SetuzokuIndex.DsizeH).WidthDisplay
                End With

                With lblDuctKoumoku
                    .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + flexSetuzoku.Cols(2).WidthDisplay + flexSetuzoku.Cols(3).WidthDisplay + flexSetuzoku.Cols(4).WidthDisplay + 2
                    ' From here the duct caption spans columns 5 to 9, covering the two checkbox
                    ' columns as well.
                    .Width = flexSetuzoku.Cols(5).WidthDisplay + flexSetuzoku.Cols(6).WidthDisplay + flexSetuzoku.Cols(7).WidthDisplay + flexSetuzoku.Cols(8).WidthDisplay + flexSetuzoku.Cols(9).WidthDisplay
                End With

                ' The backup grid takes flexSetuzoku's shape and every data row below the header;
                ' cmdHinban reads partner values back from it by row position.
                With flexSetuzokuBak
                    .Rows.Count = flexSetuzoku.Rows.Count
                    .Cols.Count = flexSetuzoku.Cols.Count
                End With

                '元データのバックアップをとる（キャンセルしたときのために）
                For i = 1 To flexSetuzoku.Rows.Count - 1
                    For j = 0 To flexSetuzoku.Cols.Count - 1
                        flexSetuzokuBak.Item(i, j) = flexSetuzoku.Item(i, j)
                    Next j
                Next i

                tmpZukei = Nothing

                ' Showing the preview panel goes together with widening the form to 663 so the
                ' panel fits; cmdHinban does the same.
                panZukei.Visible = True
                Me.Width = 663

                'KDフロント図の表示
                DispImage(0, intSetuzokuCnt)

            End If
            ' This is reached even when strStrings had too few fields, so initialization runs once
            ' per load either way.
            Tag = ""
            OK_Button.Focus()
            mintInfoWindowSw = 1
        End If

    End Sub

    Private Sub frmPropKKan_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If mintInfoWindowSw = 1 Then
            ' Saved into L_W so the next Load can restore the position through SetSubWindowPos.
            L_W.InfoLeft = Me.Location.X
            L_W.InfoTop = Me.Location.Y
        End If
    End Sub

    Private Sub frmPropKKan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With a saved position, that position is used. Otherwise the form sits just left of
        ' frmMain.Panel_0 with bottoms aligned: a panel at (800, 100) of height 600 and a 663×400
        ' form give a location of (137, 300).
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            Call SetSubWindowPos(Me, 0)
        Else
            Me.Location = New System.Drawing.Point(frmMain.Panel_0.Location.X - Me.Width, frmMain.Panel_0.Location.Y + frmMain.Panel_0.Height - Me.Height)
        End If
        ' Arms the one-time initialization in the Activated handler.
        Me.Tag = "Initialize"
    End Sub

    ''' <summary>
    ''' Runs every check first and exits with the form still open on any failure. Only after all
    ''' checks pass does it change frmMain's grids and close.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim i As Short
        Dim j As Short
        Dim k As Short
        Dim intNo As Short
        Dim ZuID As Short
        Dim tmpZukei As Zukei = Nothing
        Dim No As Short = 999
        Dim arrStr(-1) As String
        Dim intSize As Short
        Dim sngMinCnt As Single
        Dim strMsg As String
        Dim buf As Single
        Dim bufRNo As Short
        Dim bufSyu As Short

        '接続先IDおよび数量がひとつでも設定されているか？
        ZuID = CShort(L_W.ZumenID - 1)
        sngMinCnt = 1
        Dim intDRacnt As Short = 0
        Dim intRowcnt As Short = 0

        ' Quote characters in the part number are doubled before being put into the SQL text.
        ' Every returned row is read and the last non-null DevMin wins; with no row, or only
        ' nulls, sngMinCnt stays 1.
        gcmdMst.CommandText = "select * from tbl_Dev WHERE Hinban='" & Replace(mstrHinban, "'", "''") & "' Order by Hinban"
        gdbRDMst = gcmdMst.ExecuteReader()

        Do While gdbRDMst.Read()
            If Not IsDBNull(gdbRDMst("DevMin")) Then
                sngMinCnt = CSng(gdbRDMst("DevMin"))
            End If
        Loop
        gdbRDMst.Close()

        ' A DevMin below 1 is compared as a size. A numbered port marked unused whose Dsize equals
        ' DevMin × 1000 is refused, so DevMin 0.2 blocks an unused port of size 200. At least one
        ' numbered port must then stay in use.
        If sngMinCnt < 1 Then
            For intNo = 1 To flexSetuzoku.Rows.Count - 1
                With flexSetuzoku
                    If CIntSafty(.Item(intNo, SetuzokuIndex.SubNo)) >= 1 Then
                        If .Item(intNo, SetuzokuIndex.NonUse) = True Then
                            If CIntSafty(.Item(intNo, SetuzokuIndex.Dsize)) = CInt(sngMinCnt * 1000) Then
                                strMsg = CIntSafty(.Item(intNo, SetuzokuIndex.Dsize)) & "φ の接続口は未使用にできません。" & vbCrLf & "接続口を確認して下さい。"
                                MsgBox(strMsg, MsgBoxStyle.Information, "未接続ﾁｪｯｸ")
                                Exit Sub
                            End If
                            intDRacnt = intDRacnt + 1
                        End If
                        intRowcnt = intRowcnt + 1
                    End If
                End With
            Next
            ' Rows without a SubNo are not counted, so a part whose ports are all unnumbered skips
            ' the count check.
            If intRowcnt = 0 Then
            Else
                If intRowcnt - intDRacnt < 1 Then
                    strMsg = "部材( " & mstrHinban & " ) の最低接続口数は、" & CInt(sngMinCnt) & " 個です。" & vbCrLf & "未使用とした 接続口を確認して下さい。"
                    MsgBox(strMsg, MsgBoxStyle.Information, "未接続ﾁｪｯｸ")
                    Exit Sub
                End If
            End If
        Else

            ' Otherwise DevMin is a count: numbered ports minus those marked unused must reach it.
            ' For example, 3 numbered ports with 2 unused and DevMin 2 give 1 < 2, and the OK is
            ' refused.
            For intNo = 1 To flexSetuzoku.Rows.Count - 1
                With flexSetuzoku
                    If CIntSafty(.Item(intNo, SetuzokuIndex.SubNo)) >= 1 Then
                        If .Item(intNo, SetuzokuIndex.NonUse) = True Then
                            intDRacnt = intDRacnt + 1
                        End If
                        intRowcnt = intRowcnt + 1
                    End If
                End With
            Next
            If intRowcnt = 0 Then
            Else
                If intRowcnt - intDRacnt < sngMinCnt Then
                    strMsg = "部材( " & mstrHinban & " ) の最低接続口数は、" & CInt(sngMinCnt) & " 個です。" & vbCrLf & "未使用とした 接続口を確認して下さい。"
                    MsgBox(strMsg, MsgBoxStyle.Information, "未接続ﾁｪｯｸ")
                    Exit Sub
                End If
            End If

        End If

        ' Both ζ values must lie strictly between 0 and 99, so a box still holding the 99 that
        ' GetZeta supplies for a missing value has to be changed before OK goes on.
        If mintZetaHand = 1 Then
            With txtZetaSA
                buf = CSngSafty(.Text)
            End With

            If buf > 0 And buf < 99 Then

            Else
                MsgBox("ζ 値を確認してください。" & vbCrLf & _
                       "　0 < 「ζ値」 < 99　の値をセットしてください。", MsgBoxStyle.Information, "ζ 値確認")
                txtZetaSA.Focus()
                Exit Sub
            End If

            With txtZetaRA
                buf = CSngSafty(.Text)
            End With

            If buf > 0 And buf < 99 Then

            Else
                MsgBox("ζ値を確認してください。" & vbCrLf & _
                       "　0 < 「ζ値」 < 99　の値をセットしてください。", MsgBoxStyle.Information, "ζ 値確認")
                txtZetaRA.Focus()
                Exit Sub
            End If
        End If

        ' The same first-selected Zukei as in initialization; its strStrings is split again, since
        ' cmdHinban may have changed fields held in the form.
        For Each tmpZukei In mcolZukeis
            If tmpZukei.blnSelect = True Then
                No = tmpZukei.intType
                Exit For
            End If
        Next

        intSize = SplitStringByDelimiter(tmpZukei.strStrings, arrStr, ",")

        ' With too few fields there is nothing to write back, so the form closes without touching
        ' frmMain.
        If intSize <= 1 Then
            tmpZukei = Nothing

            Me.Close()
            Exit Sub

        End If

        mintHontaiID = arrStr(5)
        dintBuzaiID = arrStr(6)

        ' The system grid is matched on column 9 and the part grid on column 2. j keeps the
        ' matched part-grid row and is used below for the writes to flexBuzai columns 3, 8, 30 and
        ' 31, so no loop may reuse j before them.
        For j = 1 To frmMain.flexSystem.Rows.Count - 1
            If frmMain.flexSystem.Item(j, 9) = dintBuzaiID Then
                frmMain.flexSystem.Row = j
                Exit For
            End If
        Next

        For j = 1 To frmMain.flexBuzai.Rows.Count - 1
            If frmMain.flexBuzai.Item(j, 2) = dintBuzaiID Then
                frmMain.flexBuzai.Row = j
                Exit For
            End If
        Next
        ' lblHinban.Tag still holds the part number from initialization, so this runs only when
        ' cmdHinban picked a different part. The changed fields 7, 2, 1 and 3 are put back into
        ' arrStr and joined with commas into strStrings, and mintDuctCalc is reset.
        If mstrHinban <> lblHinban.Tag Then
            frmMain.mintDuctCalc = 0
            arrStr(7) = mstrHinban
            arrStr(2) = MintKikiType
            arrStr(1) = MstrKigou
            arrStr(3) = mstrHinmei
            tmpZukei.strStrings = ""
            For i = 0 To intSize - 1
                tmpZukei.strStrings = tmpZukei.strStrings & arrStr(i)
                If i = intSize - 1 Then
                Else
                    tmpZukei.strStrings = tmpZukei.strStrings & ","
                End If
            Next

            ' lngValue5 is a size divided by the number in frmMain's scale label. Shape 7 uses 60
            ' × 6 × 1.3 = 468, shape 41 uses 530 for lngValue5 and 700 for lngValue7, and any
            ' other shape uses 360. With a label of 50, shape 7 gives 468 / 50 = 9.36.
            If mintShapeType = 7 Then
                Dim intDevSizeW As Short
                Dim intDevSizeD As Short
                intDevSizeD = 0
                intDevSizeW = 60
                intDevSizeD = intDevSizeW * 6 * 1.3
                tmpZukei.lngValue5 = CDblSafty(intDevSizeD) / CDblSafty(frmMain.lblScalePlanning.Text)
            ElseIf mintShapeType = 41 Then
                Dim intDevSizeW As Short
                Dim intDevSizeD As Short
                intDevSizeW = 530
                intDevSizeD = 700
                tmpZukei.lngValue5 = CDblSafty(intDevSizeW) / CDblSafty(frmMain.lblScalePlanning.Text)
                tmpZukei.lngValue7 = CDblSafty(intDevSizeD) / CDblSafty(frmMain.lblScalePlanning.Text)
            Else
                Dim intDevSizeW As Short
                Dim intDevSizeD As Short
                intDevSizeD = 0
                intDevSizeW = 60
                intDevSizeD = intDevSizeW * 6
                tmpZukei.lngValue5 = CDblSafty(intDevSizeD) / CDblSafty(frmMain.lblScalePlanning.Text)
            End If

            ' The new part number also goes to flexBuzai column 3, and the dialog's size to column
            ' 8, at row j.
            tmpZukei.strHinban = mstrHinban

            '品番： Ok Click時の対応　二次ポンプ　2013.12.19
            frmMain.flexBuzai.Item(j, 3) = mstrHinban
            'ダクトサイズ更新処理　２０１８年４月
            frmMain.flexBuzai.Item(j, 8) = MintDsize

        End If
        '20111107 排熱回収ユニット M&E対応 X,Y座標が変更されていた場合の処理
        Call RevZukeiSize_KUS(dintBuzaiID)

        ' Release pass. For each checked Kaizyo row, every flexPoint row that is the partner port
        ' (columns 0 and 1 equal AiteID and AiteSubNo) or that points at it (columns 7 and 8 equal
        ' the same pair) is cleared to 0, 0 and an empty symbol, so both ends lose the link.
        For i = 1 To flexSetuzoku.Rows.Count - 1
            If flexSetuzoku.Item(i, SetuzokuIndex.Kaizyo) = True Then

                With frmMain
                    bufRNo = CShort(flexSetuzoku.Item(i, 11))
                    bufSyu = CShort(flexSetuzoku.Item(i, 12))
                    For k = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(k, 0) = bufRNo And _
                            frmMain.flexPoint.Item(k, 1) = bufSyu Then

                            frmMain.flexPoint.Item(k, 7) = 0
                            frmMain.flexPoint.Item(k, 8) = 0
                            frmMain.flexPoint.Item(k, 9) = ""
                        End If
                        If frmMain.flexPoint.Item(k, 7) = bufRNo And _
                        frmMain.flexPoint.Item(k, 8) = bufSyu Then

                            frmMain.flexPoint.Item(k, 7) = 0
                            frmMain.flexPoint.Item(k, 8) = 0
                            frmMain.flexPoint.Item(k, 9) = ""
                        End If
                    Next
                End With

            End If
        Next

        ' Unused pass, run after the release pass. A checked NonUse row clears the partner port's
        ' link and writes 9999, 0 and "Z" into this part's own port, found by column 1 equal to
        ' BuzaiSubNo. An unchecked row whose partner ID is 9999 has that marker reset to 0, 0 and
        ' an empty symbol.
        For i = 1 To flexSetuzoku.Rows.Count - 1
            bufRNo = CShort(flexSetuzoku.Item(i, 11))
            bufSyu = CShort(flexSetuzoku.Item(i, 12))

            If flexSetuzoku.Item(i, SetuzokuIndex.NonUse) = True Then
                With frmMain
                    For k = 1 To frmMain.flexPoint.Rows.Count - 1
                        If .flexPoint.Item(k, 0) = bufRNo And _
                            .flexPoint.Item(k, 1) = bufSyu Then
                            .flexPoint.Item(k, 7) = 0
                            .flexPoint.Item(k, 8) = 0
                            .flexPoint.Item(k, 9) = ""
                        End If
                        If .flexPoint.Item(k, 0) = dintBuzaiID And _
                            .flexPoint.Item(k, 1) = flexSetuzoku.Item(i, 10) Then
                            .flexPoint.Item(k, 7) = 9999
                            .flexPoint.Item(k, 8) = 0
                            .flexPoint.Item(k, 9) = "Z"

                        End If
                    Next k
                End With
            Else
                If bufRNo = 9999 Then

                    For k = 1 To frmMain.flexPoint.Rows.Count - 1
                        If (frmMain.flexPoint.Item(k, 0) = dintBuzaiID) Then
                            If (frmMain.flexPoint.Item(k, 1) = flexSetuzoku.Item(i, 10)) Then
                                With frmMain
                                    .flexPoint.Item(k, 7) = 0
                                    .flexPoint.Item(k, 8) = 0
                                    .flexPoint.Item(k, 9) = ""
                                End With
                            End If
                        End If
                    Next
                End If
            End If
        Next i
        tmpZukei = Nothing

        ' ζ values are stored in flexBuzai row j, SA in column 31 and RA in column 30; parts
        ' without hand-entered ζ get 0 in both.
        If mintZetaHand = 1 Then
            frmMain.flexBuzai.Item(j, 31) = CSngSafty(txtZetaSA.Text)
            frmMain.flexBuzai.Item(j, 30) = CSngSafty(txtZetaRA.Text)
        Else
            frmMain.flexBuzai.Item(j, 30) = 0
            frmMain.flexBuzai.Item(j, 31) = 0

        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' Lets the user swap the symbol's part number through frmHinSelect and rebuilds the port grid
    ''' for the new part. Nothing reaches frmMain's port or part grids until OK_Button runs.
    ''' </summary>
    Private Sub cmdHinban_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHinban.Click
        Dim tmpZukei As Zukei = Nothing
        Dim tmpStr(-1) As String
        Dim strHinban As String = ""
        Dim strHinmei As String
        Dim intSize As Short
        Dim i As Short
        Dim j As Short
        Dim K As Short
        Dim intCnt As Short
        Dim intRACnt As Short
        Dim buf As Single
        Dim intSA As Short
        Dim intKD2 As Short

        For Each tmpZukei In mcolZukeis
            If tmpZukei.blnSelect = True Then Exit For
        Next

        intSize = SplitStringByDelimiter(tmpZukei.strStrings, tmpStr, ",")
        i = 0
        If intSize > 1 Then
            ' Pre-selects the frmMain.flexSymbol row whose column 7 equals field 4 and whose
            ' column 5 equals field 2. After the loop, i is the matched row, Rows.Count when
            ' nothing matched, or 0 when strStrings was too short; the name lookup further down
            ' relies on these three cases.
            For i = 1 To frmMain.flexSymbol.Rows.Count - 1
                If frmMain.flexSymbol.Item(i, 7) = tmpStr(4) Then
                    If frmMain.flexSymbol.Item(i, 5) = tmpStr(2) Then
                        frmMain.flexSymbol.Row = i
                        Exit For
                    End If
                End If
            Next i
        End If

        ' The check below compares the chosen part number with the current one.
        Dim r As Short = frmHinSelect.ShowDialog()

        If r = System.Windows.Forms.DialogResult.Cancel Then
            frmHinSelect.Dispose()
            Exit Sub
        End If

        ' Choosing the part number already in use changes nothing.
        If mstrHinban = frmHinSelect.MstrHinban Then
            frmHinSelect.Dispose()
            Exit Sub
        End If

        ' lblHinban.Tag is left alone, so it keeps the original part number for the change test in
        ' OK_Button.
        MintKikiType = frmHinSelect.MintKikiType
        MintDsize = frmHinSelect.MintDsize
        MstrKigou = frmHinSelect.MstrKigou
        strHinban = frmHinSelect.MstrHinban
        lblHinban.Text = strHinban
        mstrHinban = strHinban

        ' Flags and ζ visibility are worked out again for the new part, since they decide the
        ' columns and inputs shown below.
        mintKukeiFlg = Is_KukeiBuzai(GetKikiFlg_N(mstrHinban))

        Call chkZetaHand(mstrHinban)

        If mintZetaHand = 1 Then

            buf = 0
            intSA = 0
            intSA = 1
            buf = GetZeta(mstrHinban, intSA, dintBuzaiID)
            txtZetaSA.Text = buf

            intSA = 0
            buf = GetZeta(mstrHinban, intSA, dintBuzaiID)
            txtZetaRA.Text = buf

        End If

        strHinmei = ""
        ' The name comes from column 6 of the pre-selected symbol row when a match was found;
        ' otherwise it is field 3 of the current strStrings.
        If i <> 0 And i < frmMain.flexSymbol.Rows.Count Then
            strHinmei = frmMain.flexSymbol.Item(i, 6)
        Else
            strHinmei = tmpStr(3)
        End If
        lblHinban.Text = lblHinban.Text & vbCrLf & "  " & strHinmei
        mstrHinmei = strHinmei

        If tmpStr(1) = "C" Then
            mintShapeType = frmHinSelect.MintShapeType
        End If

        frmHinSelect.Dispose()

        ' Face counts and the work list are cleared so ports of the previous choice do not carry
        ' over into the preview.
        mintFaceCnt_R = 0
        mintFaceCnt_L = 0
        mintFaceCnt_U = 0
        mintFaceCnt_D = 0

        For i = 0 To 19
            ConPointWork(i).Face = ""
            ConPointWork(i).Dsize = 0
            ConPointWork(i).Syu = ""
        Next i

        ' Only symbols whose field 1 is "K" get ports from tbl_reducer. For any other value the
        ' cleared work list stays empty, and the grid ends up with no data rows.
        Select Case tmpStr(1)
            Case "K"
                gcmdMst.CommandText = "select * from tbl_reducer WHERE PN_reducer='" & Replace(mstrHinban, "'", "''") & "' Order by PN_reducer"
                gdbRDMst = gcmdMst.ExecuteReader()

                ' Only the first matching row is read because of the Exit Do. duct1 becomes a port
                ' on face L and duct2 a port on face R, numbered 0 and 1 in order of presence, so
                ' a duct1 of 0.15 gives Dsize 150. An Is_KukeiBuzai result of 41 puts 999 into W
                ' and H instead, and 40 puts 999 into Dsize.
                Do While gdbRDMst.Read()
                    i = 0

                    If Not IsDBNull(gdbRDMst("duct1")) Then
                        ConPointWork(i).Face = "L"

                        '風量調整Gのときはサイズに999を設定する　>>2012/01
                        If Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 41 Then
                            ConPointWork(i).Dsize = 0
                            ConPointWork(i).DsizeW = 999
                            ConPointWork(i).DsizeH = 999
                        ElseIf Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 40 Then
                            ConPointWork(i).Dsize = 999
                            ConPointWork(i).DsizeW = 0
                            ConPointWork(i).DsizeH = 0
                        Else
                            ConPointWork(i).Dsize = (gdbRDMst("duct1") * 1000)
                            ConPointWork(i).DsizeW = 0
                            '添字ミス 2012/06/18
                            ConPointWork(i).DsizeH = 0
                        End If
                        mintFaceCnt_L = mintFaceCnt_L + 1
                        i = i + 1
                    End If

                    If Not IsDBNull(gdbRDMst("duct2")) Then
                        ConPointWork(i).Face = "R"

                        '風量調整Gのときはサイズに999を設定する　>>2012/01
                        If Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 41 Then
                            ConPointWork(i).Dsize = 0
                            ConPointWork(i).DsizeW = 999
                            ConPointWork(i).DsizeH = 999
                        ElseIf Is_KukeiBuzai(gdbRDMst("KikiFlg_N")) = 40 Then
                            ConPointWork(i).Dsize = 999
                            ConPointWork(i).DsizeW = 0
                            ConPointWork(i).DsizeH = 0
                        Else
                            ConPointWork(i).Dsize = (gdbRDMst("duct2") * 1000)
                            ConPointWork(i).DsizeW = 0
                            '添字ミス 2012/06/18
                            ConPointWork(i).DsizeH = 0
                        End If
                        mintFaceCnt_R = mintFaceCnt_R + 1
                        i = i + 1
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()
        End Select

        '「接続情報」の設定
        j = 1

        With flexSetuzoku

            Dim str As CellStyle
            'デフォルトの文字書式の設定
            str = .Styles.Add("emp")
            str.DataType = Type.GetType("System.String")

            'チェックボックスのセルスタイルを設定
            str = .Styles.Add("bool")
            str.DataType = Type.GetType("System.Boolean")
            str.ImageAlign = ImageAlignEnum.CenterCenter

            intCnt = 0
            intRACnt = 0
            K = 0

            ' The grid is cut back to its header row. Then one row is added for each work entry
            ' with a positive Dsize or DsizeW, numbered 1, 2, and so on in both SubNo and
            ' BuzaiSubNo, so here row 1 is numbered too.
            .Rows.Count = 1

            For i = 0 To 19
                If ConPointWork(i).Dsize > 0 Or ConPointWork(i).DsizeW > 0 Then
                    .Rows.Count = .Rows.Count + 1

                    .Item(j, 0) = ConPointWork(i).Syu
                    .Item(j, SetuzokuIndex.Dsize) = ConPointWork(i).Dsize
                    .Item(j, SetuzokuIndex.DsizeW) = ConPointWork(i).DsizeW
                    .Item(j, SetuzokuIndex.DsizeH) = ConPointWork(i).DsizeH
                    If j = 1 Then
                        .Item(j, 0) = "赤"
                    Else
                        .Item(j, 0) = "青"
                    End If
                    .Item(j, SetuzokuIndex.SubNo) = j
                    .Item(j, SetuzokuIndex.BuzaiSubNo) = j
                    j = j + 1
                End If
            Next


            ' Partner data (columns 5 to 7 and 11 to 15) is copied from the backup by row
            ' position, so port 1 of the new part inherits port 1's partner; rows beyond the
            ' backup's length get no partner. With the W/H flags a positive backup partner W and H
            ' replace the own W and H, and with the Dsize flags a positive backup partner Dsize
            ' replaces the own one, so an own 150 with a partner of 200 shows 200.
            For i = 1 To flexSetuzoku.Rows.Count - 1

                If i < flexSetuzokuBak.Rows.Count Then

                    K = i

                    .Item(i, 5) = flexSetuzokuBak.Item(K, 5)
                    .Item(i, 6) = flexSetuzokuBak.Item(K, 6)
                    .Item(i, 7) = flexSetuzokuBak.Item(K, 7)

                    .Item(i, 11) = flexSetuzokuBak.Item(K, 11)
                    .Item(i, 12) = flexSetuzokuBak.Item(K, 12)

                    .Item(i, 14) = flexSetuzokuBak.Item(K, 14)
                    .Item(i, 15) = flexSetuzokuBak.Item(K, 15)


                    .Item(i, 13) = flexSetuzokuBak.Item(K, 13)

                    Select Case mintKukeiFlg
                        Case 11, 21, 31, 41
                            .Item(i, 2) = 0
                            If flexSetuzokuBak.Item(K, 6) > 0 Then
                                .Item(i, 3) = flexSetuzokuBak.Item(K, 6)
                                .Item(i, 4) = flexSetuzokuBak.Item(K, 7)
                            End If
                        Case 10, 20, 30, 40
                            If flexSetuzokuBak.Item(K, 5) > 0 Then
                                .Item(i, 2) = flexSetuzokuBak.Item(K, 5)
                            End If
                            .Item(i, 3) = 0
                            .Item(i, 4) = 0
                    End Select
                End If
            Next

            ' Same checkbox styling and partner lookup as the Activated handler, except that only
            ' a partner ID of 0 counts as unconnected here.
            For i = 1 To .Rows.Count - 1

                '接続ありチェックの設定
                If CIntSafty(.Item(i, SetuzokuIndex.SubNo)) >= 1 Then
                    .SetCellStyle(i, SetuzokuIndex.NonUse, "bool")
                Else
                    .SetCellStyle(i, SetuzokuIndex.NonUse, "emp")
                End If

                '開状況の設定
                If .Item(i, SetuzokuIndex.AiteID) = 0 Then
                    .SetCellStyle(i, SetuzokuIndex.Kaizyo, "emp")
                Else
                    .SetCellStyle(i, SetuzokuIndex.Kaizyo, "bool")

                    For K = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(K, 0) = .Item(i, SetuzokuIndex.AiteID) And _
                           frmMain.flexPoint.Item(K, 8) = .Item(i, SetuzokuIndex.BuzaiSubNo) Then

                            .Item(i, SetuzokuIndex.AiteDsize) = frmMain.flexPoint.Item(K, 6)
                            If i = 1 Then
                                MintDsize_D1 = CIntSafty(frmMain.flexPoint.Item(K, basSetDuctA.PointIndex.Dsize))
                            Else
                                MintDsize_D2 = CIntSafty(frmMain.flexPoint.Item(K, basSetDuctA.PointIndex.Dsize))
                            End If

                            '相手口のDsizeW・Hを設定する
                            intKD2 = CIntSafty(frmMain.flexPoint.Item(K, basSetDuctA.PointIndex.DsizeW))
                            If intKD2 > 0 Then
                                .Item(i, SetuzokuIndex.AiteDsizeW) = frmMain.flexPoint.Item(K, 11)
                                If i = 1 Then
                                    MintDsize_W1 = CIntSafty(frmMain.flexPoint.Item(K, basSetDuctA.PointIndex.DsizeW))
                                Else
                                    MintDsize_W2 = CIntSafty(frmMain.flexPoint.Item(K, basSetDuctA.PointIndex.DsizeW))
                                End If

                                .Item(i, SetuzokuIndex.AiteDsizeH) = frmMain.flexPoint.Item(K, 12)
                                If i = 1 Then
                                    MintDsize_H1 = CIntSafty(frmMain.flexPoint.Item(K, basSetDuctA.PointIndex.DsizeH))
                                Else
                                    MintDsize_H2 = CIntSafty(frmMain.flexPoint.Item(K, basSetDuctA.PointIndex.DsizeH))
                                End If

                            Else
                                If i = 1 Then
                                    MintDsize_W1 = 0
                                    MintDsize_H1 = 0
                                Else
                                    MintDsize_W2 = 0
                                    MintDsize_H2 = 0
                                End If
                            End If

                            Select Case mintKukeiFlg
                                Case 11, 21, 31, 41
                                    .Item(i, SetuzokuIndex.Dsize) = 0

                                    '相手口のSizeWを設定する
                                    If frmMain.flexPoint.Item(K, 11) > 0 Then
                                        .Item(i, SetuzokuIndex.DsizeW) = frmMain.flexPoint.Item(K, 11)
                                        .Item(i, SetuzokuIndex.DsizeH) = frmMain.flexPoint.Item(K, 12)
                                    End If
                                Case 10, 20, 30, 40
                                    If frmMain.flexPoint.Item(K, 6) > 0 Then
                                        .Item(i, SetuzokuIndex.Dsize) = frmMain.flexPoint.Item(K, 6)
                                    End If
                                    .Item(i, SetuzokuIndex.DsizeW) = 0
                                    .Item(i, SetuzokuIndex.DsizeH) = 0
                            End Select

                            .Item(i, SetuzokuIndex.X) = frmMain.flexPoint.Item(K, 3)
                            .Item(i, SetuzokuIndex.Y) = frmMain.flexPoint.Item(K, 4)

                            Exit For
                        End If
                    Next K
                End If
            Next i

            ' Column widths follow the new part's flags, with the same rules as in the Activated
            ' handler.
            Select Case mintKukeiFlg
                Case 11, 21, 31, 41
                    .Cols(SetuzokuIndex.Dsize).WidthDisplay = 0
                    .Cols(SetuzokuIndex.DsizeW).WidthDisplay = 45
                    .Cols(SetuzokuIndex.DsizeH).WidthDisplay = 45
                Case Else
                    .Cols(SetuzokuIndex.Dsize).WidthDisplay = 45
                    .Cols(SetuzokuIndex.DsizeW).WidthDisplay = 0
                    .Cols(SetuzokuIndex.DsizeH).WidthDisplay = 0
            End Select

            Select Case mintKukeiFlg
                Case 11, 21, 31, 41
                    .Cols(SetuzokuIndex.AiteDsize).WidthDisplay = 45
                    .Cols(SetuzokuIndex.AiteDsizeW).WidthDisplay = 45
                    .Cols(SetuzokuIndex.AiteDsizeH).WidthDisplay = 45
                Case Else
                    .Cols(SetuzokuIndex.AiteDsize).WidthDisplay = 45
                    If (.Rows.Count < 2 OrElse CIntSafty(flexSetuzoku.Item(1, SetuzokuIndex.AiteDsizeW)) = 0) And _
                       (.Rows.Count < 3 OrElse CIntSafty(flexSetuzoku.Item(2, SetuzokuIndex.AiteDsizeH)) = 0) Then
                        .Cols(SetuzokuIndex.AiteDsizeW).WidthDisplay = 0
                        .Cols(SetuzokuIndex.AiteDsizeH).WidthDisplay = 0
                    Else
                        .Cols(SetuzokuIndex.AiteDsizeW).WidthDisplay = 45
                        .Cols(SetuzokuIndex.AiteDsizeH).WidthDisplay = 45
                    End If

            End Select

            With lblKoumoku
                .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + 1
                .Width = flexSetuzoku.Cols(SetuzokuIndex.Dsize).WidthDisplay + flexSetuzoku.Cols(SetuzokuIndex.DsizeW).WidthDisplay + flexSetuzoku.Cols(SetuzokuIndex.DsizeH).WidthDisplay
            End With

            With lblDuctKoumoku
                .Left = flexSetuzoku.Left + flexSetuzoku.Cols(0).WidthDisplay + flexSetuzoku.Cols(1).WidthDisplay + flexSetuzoku.Cols(2).WidthDisplay + flexSetuzoku.Cols(3).WidthDisplay + flexSetuzoku.Cols(4).WidthDisplay + 2
                .Width = flexSetuzoku.Cols(5).WidthDisplay + flexSetuzoku.Cols(6).WidthDisplay + flexSetuzoku.Cols(7).WidthDisplay + flexSetuzoku.Cols(8).WidthDisplay + flexSetuzoku.Cols(9).WidthDisplay
            End With

        End With

        ' The preview is redrawn with intSW 1, so DispImage uses this form's work ports and the
        ' newly chosen part's fields, not the symbol's stored ones.
        panZukei.Visible = True
        Me.Width = 663
        '図面の表示
        DispImage(1, intRACnt)

        OK_Button.Focus()
    End Sub

    Private Sub cboNotch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OK_Button.Focus()
    End Sub

    Private Sub cboFloor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OK_Button.Focus()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Draws a preview of the selected symbol into picZukei by calling the Zukei's own Draw on a
    ''' GDI device context. The global L_W ratio and offsets are saved on entry, overridden for the
    ''' preview and restored at the end, so the main view's values are the same after the call.
    ''' </summary>
    Private Sub DispImage(ByVal intSW As Short, ByVal intRACnt As Short)

        Dim g As System.Drawing.Graphics
        Dim hDC As Integer
        Dim i As Short
        Dim ScaleP As Single = L_W.Ratio
        Dim OX As Integer = L_W.OffsetX
        Dim OY As Integer = L_W.OffsetY
        Dim tmpZukei As Zukei = Nothing
        Dim tmpZukeiWork As New Zukei
        Dim intSize As Short
        Dim tmpstr() As String
        ReDim tmpstr(-1)
        Dim StrRet As String


        ' The new bitmap is assigned before the old image is disposed, so the PictureBox never
        ' shows a disposed image.
        Dim imgOld As System.Drawing.Image = picZukei.Image
        picZukei.Image = New System.Drawing.Bitmap(picZukei.Width, picZukei.Height)
        If imgOld IsNot Nothing Then imgOld.Dispose()
        g = System.Drawing.Graphics.FromImage(picZukei.Image)
        ' While this handle is held, nothing is drawn through g itself; ReleaseHdc must come
        ' before g.Dispose.
        hDC = g.GetHdc.ToInt32

        L_W.OffsetX = 0
        L_W.OffsetY = 0

        For Each tmpZukei In mcolZukeis
            If tmpZukei.blnSelect = True Then Exit For
        Next

        ' A fresh Zukei copies only the type, lngValue5, strStrings and port data, so the
        ' preview's position and scale can be set without changing the symbol on the drawing.
        tmpZukeiWork = New Zukei
        tmpZukeiWork.intType = tmpZukei.intType
        tmpZukeiWork.lngValue1 = 20
        tmpZukeiWork.lngValue2 = 20
        tmpZukeiWork.lngValue5 = tmpZukei.lngValue5
        tmpZukeiWork.lngValue6 = 270
        tmpZukeiWork.sngValue9 = 1
        tmpZukeiWork.strStrings = tmpZukei.strStrings

        ' intSW 0 or 20 uses the symbol's stored ports. intSW 1 or 21 uses this form's
        ' ConPointWork and face counts and rewrites fields 7, 2, 1 and 3, plus field 10 for kind
        ' "C", with the new part. Other values leave the copy's ports unset.
        If intSW = 0 Or intSW = 20 Then
            tmpZukeiWork.ConPointWork = tmpZukei.ConPointWork
            tmpZukeiWork.intFaceCnt_D = tmpZukei.intFaceCnt_D
            tmpZukeiWork.intFaceCnt_L = tmpZukei.intFaceCnt_L
            tmpZukeiWork.intFaceCnt_R = tmpZukei.intFaceCnt_R
            tmpZukeiWork.intFaceCnt_U = tmpZukei.intFaceCnt_U
        ElseIf intSW = 1 Or intSW = 21 Then
            tmpZukeiWork.ConPointWork = Me.ConPointWork
            tmpZukeiWork.intFaceCnt_D = Me.mintFaceCnt_D
            tmpZukeiWork.intFaceCnt_L = Me.mintFaceCnt_L
            tmpZukeiWork.intFaceCnt_R = Me.mintFaceCnt_R
            tmpZukeiWork.intFaceCnt_U = Me.mintFaceCnt_U
            intSize = SplitStringByDelimiter(tmpZukeiWork.strStrings, tmpstr, ",")

            tmpstr(7) = mstrHinban
            tmpstr(2) = MintKikiType
            tmpstr(1) = MstrKigou
            tmpstr(3) = mstrHinmei
            If tmpstr(1) = "C" Then
                StrRet = mintShapeType
                ' A shape type of 0 is stored back as 5 in mintShapeType and is also written to
                ' field 10.
                If CIntSafty(StrRet) = 0 Then
                    mintShapeType = 5
                End If
                tmpstr(10) = mintShapeType
            End If

            tmpZukeiWork.strStrings = ""
            For i = 0 To intSize - 1
                tmpZukeiWork.strStrings = tmpZukeiWork.strStrings & tmpstr(i)
                If i = intSize - 1 Then
                Else
                    tmpZukeiWork.strStrings = tmpZukeiWork.strStrings & ","
                End If
            Next
        End If

        Dim rt As Short = 5

        intSize = SplitStringByDelimiter(tmpZukeiWork.strStrings, tmpstr, ",")

        ' sngValue9 fits twice lngValue5 across the picture width, so a 300-pixel picture with
        ' lngValue5 of 50 gives 300 / 100 = 3.
        Dim xsize As Integer = tmpZukeiWork.lngValue5 * 2
        tmpZukeiWork.sngValue9 = picZukei.Width / xsize

        tmpZukeiWork.lngValue1 = tmpZukeiWork.lngValue5 * 2 / 2 * tmpZukeiWork.sngValue9

        tmpZukei = Nothing

        L_W.Ratio = 0.8
        L_W.OffsetX = -5
        L_W.OffsetY = -5

        ' The copy is centred on a point half the picture width in from both the left and the top.
        tmpZukeiWork.lngValue1 = picZukei.Width / 2
        tmpZukeiWork.lngValue2 = picZukei.Width / 2
        tmpZukeiWork.Draw(hDC)

        ' The device context is released and the Graphics disposed before Invalidate, so the
        ' repaint sees the finished bitmap.
        g.ReleaseHdc()
        g.Dispose()
        picZukei.Invalidate()

        Dim intCntFront As Short = 0

        Dim intFrontColumnCnt As Short = 0
        Dim intBackColumnCnt As Short = 0

        Dim i3 As Short = 0
        Dim tmpDRow As Short = 0
        Dim A(), B(), C(), D() As String

        A = New String() {"", "", "", "", "", "", "", "", "", ""}
        B = New String() {"", "", "", "", "", "", "", "", "", ""}
        C = New String() {"", "", "", "", "", "", "", "", "", ""}
        D = New String() {"", "", "", "", "", "", "", "", "", ""}

        lbl_U.Text = ""
        lbl_D.Text = ""
        lbl_R.Text = ""
        lbl_L.Text = ""

        ' The captions match the grid's colour labels: 赤 for port 1 and 青 for the others.
        lbl_U.Text = "赤"
        lbl_D.Text = "青"

        tmpZukeiWork = Nothing
        ' Restores the global ratio and offsets saved on entry.
        L_W.Ratio = ScaleP
        L_W.OffsetX = OX
        L_W.OffsetY = OY
    End Sub

    '''   <summary>
    ''' ζ値時のフォント　規則を見直し対応（特殊規則 Z0400)
    '''   </summary>
    Private Sub chkZetaHand(ByVal strHinban As String)
        ' KikiFlg_N values 143400, 130900, 151000 and 140390 through 140399 show the ζ inputs and
        ' set mintZetaHand to 1; every other value hides them and sets it to 0.
        Dim intKikiFlg As Integer = GetKikiFlg_N(strHinban)
        ' ζ値変更対応
        Select Case intKikiFlg
            Case 143400, 130900, 151000, 140390 To 140399
                mintZetaHand = 1
                lblZetaSA.Visible = True
                txtZetaSA.Visible = True
                lblZetaRA.Visible = True
                txtZetaRA.Visible = True
            Case Else
                mintZetaHand = 0
                lblZetaSA.Visible = False
                txtZetaSA.Visible = False
                lblZetaRA.Visible = False
                txtZetaRA.Visible = False
        End Select
    End Sub

    Private Sub txtZeta_KeyPress(ByVal sender As Object, _
   ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZetaSA.KeyPress, txtZetaRA.KeyPress
        ' Accepts digits, Backspace and a single '.' that is not the first character: "1.5" can be
        ' typed, but ".5", "1..5" and "-1" cannot.
        If e.KeyChar = "."c Then
            If sender.Text.IndexOf(".") >= 0 Or _
                sender.Text.Length = 0 Then

                e.Handled = True
            End If
        ElseIf ("0"c <= e.KeyChar AndAlso e.KeyChar <= "9"c) = False AndAlso _
            e.KeyChar <> ControlChars.Back Then

            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Reads the part's stored ζ from frmMain.flexBuzai. FindRow searches column 2 from row 1 for
    ''' an exact, case-insensitive match of the part ID without wrapping, and returns -1 when it
    ''' finds none. intSA 0 selects the RA column and any other value the SA column. A zero value, a
    ''' missing row, or a mintZetaHand other than 1 all give 99.
    ''' </summary>
    Private Function GetZeta(ByVal strHinban As String, _
                 ByVal intSA As Short, ByVal intBuzaiID As Short) As Single

        Dim buf As Single = 0
        Dim tmpZukei As Zukei = Nothing
        Dim tmpStr(-1) As String
        Dim intRow As Short = 0
        Dim sngZetaRA As Single = 0
        Dim sngZetaSA As Single = 0
        Select Case mintZetaHand
            Case 1
                intRow = frmMain.flexBuzai.FindRow(CStr(intBuzaiID), 1, 2, False, True, False)

                If intRow <> -1 Then
                    sngZetaRA = CSngSafty(frmMain.flexBuzai.Item(intRow, basSetDuctA.BuzaiIndex.zetaRA))
                    sngZetaSA = CSngSafty(frmMain.flexBuzai.Item(intRow, basSetDuctA.BuzaiIndex.zetaSA))
                End If

                If intSA = 0 Then
                    buf = sngZetaRA
                Else
                    buf = sngZetaSA
                End If

                If buf <> 0 Then Return buf

        End Select
        If buf = 0 Then buf = 99
        Return buf

    End Function

End Class
