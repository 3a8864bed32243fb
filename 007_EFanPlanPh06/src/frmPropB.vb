''' <summary>
''' Shows and edits the properties of the drawing element whose blnSelect flag is set in mcolZukeis.
''' The edited properties are its part number, its connection ports, its symbol colour and optional
''' hand-entered zeta values, and the element's comma-separated strStrings record identifies it.
''' Load stamps Me.Tag with "Initialize" so that the first Activated event builds the flexSetuzoku
''' port grid from the frmMain.flexPoint rows of this element and snapshots it into flexSetuzokuBak.
''' cmdHinban can then load another part from the master tables into ConPointWork and the face
''' counters, and rebuild the grid from them while restoring partner data from the snapshot. Only
''' OK_Button writes anything back: to the element, to frmMain.flexBuzai and to frmMain.flexPoint,
''' after the port-count, chamber and zeta checks pass. DispImage draws a preview into picZukei, and
''' the colour handler stays inactive until Me.Tag has been cleared at the end of setup.
''' </summary>
Public Class frmPropB
    Dim mAiteID(1) As Short
    Dim mAiteSubNo(1) As Short
    ''' <summary>
    ''' Part number currently chosen in the form; OK and the colour handler compare it with
    ''' lblHinban.Tag, which keeps the number the form opened with, to tell whether the part was
    ''' changed.
    ''' </summary>
    Dim mstrHinban As String
    ''' <summary>
    ''' Part name taken from the symbol list in cmdHinban; OK writes it into field 3 of strStrings
    ''' only when the part was changed.
    ''' </summary>
    Dim mstrHinmei As String
    Private mintKikiFlg As Short
    ''' <summary>
    ''' Type, D size and kind letter of the chosen part, copied from frmHinSelect; the letter drives
    ''' every "B", "C"/"c", "J" and "K" branch in the form.
    ''' </summary>
    Private MintKikiType As Short
    Private MintDsize As Short
    Private MstrKigou As String
    ''' <summary>
    ''' Element ID read from field 6 of strStrings; it is matched against column 2 of
    ''' frmMain.flexBuzai and column 0 of frmMain.flexPoint.
    ''' </summary>
    Private dintBuzaiID As Short
    Private mintSizeD As Short
    Private mintSizeW As Short
    ''' <summary>
    ''' Port table of a newly chosen part, with 21 slots; cmdHinban fills slots 0 to 19 and OK
    ''' copies those 20 into the element, so a slot counts as a port only while its Dsize is above
    ''' 0.
    ''' </summary>
    Private ConPointWork(20) As POINTPROP
    ''' <summary>
    ''' Port counts per face (right, left, up, down) for the newly chosen part; cmdHinban sets them
    ''' and OK and DispImage modes 1 and 21 pass them to the element.
    ''' </summary>
    Private mintFaceCnt_R As Short
    Private mintFaceCnt_L As Short
    Private mintFaceCnt_U As Short
    Private mintFaceCnt_D As Short
    ''' <summary>
    ''' Becomes 1 only when Activated finishes setup, so FormClosing stores the window position only
    ''' for a form that was fully shown.
    ''' </summary>
    Private mintInfoWindowSw As Short = 0
    ''' <summary>
    ''' Chamber shape code read from field 10 of strStrings or from frmHinSelect; a value of 0 is
    ''' replaced by 5 before it is written or drawn.
    ''' </summary>
    Private mintShapeType As Short

    ''' <summary>
    ''' Colour name the element had when the form opened; OK writes the chosen colour back only when
    ''' it differs from this value.
    ''' </summary>
    Private mstrColorCodeName As String
    ''' <summary>
    ''' The radio buttons and strColorName are paired by index, so the checked button at index i
    ''' means colour name strColorName(i).
    ''' </summary>
    Private optColorCode(4) As System.Windows.Forms.RadioButton
    Private strColorName(4) As String

    ''' <summary>
    ''' 1 when the part's flag from GetKikiFlg_N is one of the values listed in chkZetaHand; it
    ''' shows the zeta boxes and makes OK validate and store them.
    ''' </summary>
    Private mintZetaHand As Short = 0

    ''' <summary>
    ''' Column indexes of flexSetuzoku; InitiailizeControl hides BuzaiSubNo through Y, while some
    ''' code below uses the same columns by their bare numbers, e.g. 5 is NonUse and 7 is AiteID.
    ''' </summary>
    Public Enum SetuzokuIndex As Integer
        RASA = 0
        SubNo = 1
        Dsize = 2
        AiteDsize = 3
        Kaizyo = 4
        NonUse = 5
        BuzaiSubNo = 6
        AiteID = 7
        AiteSubNo = 8
        AiteKigou = 9
        X = 10
        Y = 11
    End Enum

    ''' <summary>
    ''' One-time control setup that Activated calls before it reads or fills anything, because the
    ''' colour loops need the radio array to be filled first.
    ''' </summary>
    Private Sub InitiailizeControl()
        With Me
            .KeyPreview = True
        End With
        With flexSetuzoku
            ' Only the header row exists at first; data rows are appended one by one as ports are
            ' found.
            .Rows.Count = 1
            .Cols.Count = 12
            ' Columns 6 to 11 hold the element's own port number, the partner ID, the partner port
            ' number, the partner kind and the partner X/Y, which the code needs but the user
            ' never edits.
            .Cols(6).WidthDisplay = 0
            .Cols(7).WidthDisplay = 0
            .Cols(8).WidthDisplay = 0
            .Cols(9).WidthDisplay = 0
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
        End With

        optColorCode(0) = optColorCode_0
        optColorCode(1) = optColorCode_1
        optColorCode(2) = optColorCode_2
        optColorCode(3) = optColorCode_3
        optColorCode(4) = optColorCode_4

        strColorName(0) = "Yellow"
        strColorName(1) = "Blue"
        strColorName(2) = "Cyan"
        strColorName(3) = "SandyBrown"
        strColorName(4) = "Pink"

        ' The zeta boxes stay hidden until chkZetaHand decides the part needs them; IME is off
        ' because the key filter accepts only digits, a dot and backspace.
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
    ''' Activated fires every time the form regains focus, so the Tag test lets the body run only
    ''' once, on the first activation after Load.
    ''' </summary>
    Private Sub frmPropB_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim t As Zukei = Nothing
        Dim intID As Short = 999
        Dim strWork As String = ""
        Dim strPart() As String = {}
        Dim intCnt As Short
        Dim intRACnt As Short
        Dim intRow As Short
        Dim strAiteDsize As String = ""
        Dim sntZetaValue As Single = 0

        Dim intSetuzokuFaceCnt As Short = 0

        Dim intInkaiCnt As Short
        Dim i As Short, j As Short

        If Me.Tag = "Initialize" Then
            ' Tag becomes non-empty at once, so CheckedChanged events raised while radios are set
            ' below leave optColorCode_0_CheckedChanged without redrawing.
            Me.Tag = "InitStart"
            InitiailizeControl()
            ' Picks the selected element; the code after the loop assumes one was found.
            For Each t In mcolZukeis
                If t.blnSelect Then Exit For
            Next


            ' Fields used from the record: 1 kind letter, 2 type, 3 name, 5 and 6 IDs, 7 part
            ' number, and 10 chamber shape when present.
            intCnt = SplitStringByDelimiter(t.strStrings, strPart, ",")

            ' A record with no comma yields a single field, so the form skips all setup and only
            ' clears Tag below.
            If intCnt > 1 Then
                strWork = strPart(3) & " 品番：" & strPart(7)
                Me.Text = String.Format("{0} の情報", strWork)

                ' 表示倍率を追加
                strWork = ""
                ' A stored scale of 0 is shown as a factor of 1.
                If t.Scale_S = 0 Then
                    strWork = "1 倍"
                Else
                    strWork = t.Scale_S & " 倍"
                End If
                Me.Text = Me.Text & "　　　　（シンボル描画倍率：" & strWork & "）"

                mintHontaiID = strPart(5)
                dintBuzaiID = strPart(6)
                lblHinban.Text = strPart(7)
                ' Tag keeps the original part number for the later change check, while Text gets
                ' the name appended below.
                lblHinban.Tag = strPart(7)

                mstrHinban = strPart(7)
                MintKikiType = strPart(2)
                MstrKigou = strPart(1)

                ' The shape code exists only in chamber records with more than 10 fields;
                ' otherwise mintShapeType stays 0 and is later treated as 5.
                If (MstrKigou = "C" Or MstrKigou = "c") And intCnt > 10 Then
                    mintShapeType = strPart(10)
                End If

                ' chkZetaHand must run first because GetZeta reads flexBuzai only while
                ' mintZetaHand is 1; mode 1 asks for the SA value and mode 0 for the RA value, and
                ' 99 comes back when nothing is stored.
                chkZetaHand(mstrHinban)
                If mintZetaHand = 1 Then
                    Dim sntZeta As Single = 0
                    Dim siSA As Short = 0

                    siSA = 1
                    sntZeta = GetZeta(mstrHinban, siSA, dintBuzaiID)
                    txtZetaSA.Text = sntZeta


                    siSA = 0
                    sntZeta = GetZeta(mstrHinban, siSA, dintBuzaiID)
                    txtZetaRA.Text = sntZeta
                End If

                ' Only B, C and c elements get the colour section; the form is made taller (470)
                ' to fit it, otherwise it is 380.
                If MstrKigou = "B" Or MstrKigou = "C" Or MstrKigou = "c" Then
                    mstrColorCodeName = t.strColorCodeName

                    ' If no colour name matches the stored one, no radio button is checked, and OK
                    ' then treats the chosen colour as an empty name.
                    For intCnt = 0 To 4
                        If strColorName(intCnt) = mstrColorCodeName Then
                            optColorCode(intCnt).Checked = True
                            Exit For
                        End If
                    Next
                    Me.Height = 470
                Else
                    lblColor.Visible = False
                    grpColor.Visible = False
                    Me.Height = 380
                End If

                ' Moves frmMain's flexBuzai selection to this element's row so the main window
                ' tracks the element being edited.
                For intRow = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(intRow, 2) = dintBuzaiID Then
                        frmMain.flexBuzai.Row = intRow
                        Exit For
                    End If
                Next

                ' 機器名を表示
                strWork = strPart(3)
                lblHinban.Text = lblHinban.Text & vbCrLf & "  " & strWork

                ' Next flexSetuzoku row to fill; row 0 is the header.
                intInkaiCnt = 1

                With flexSetuzoku
                    ' Two cell styles decide per cell whether columns 4 and 5 show a centred
                    ' checkbox ("bool") or plain text ("emp").
                    .Styles.Add("emp").DataType = Type.GetType("System.String")
                    Dim csBool As C1.Win.C1FlexGrid.CellStyle
                    csBool = .Styles.Add("bool")
                    csBool.DataType = Type.GetType("System.Boolean")
                    csBool.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter
                End With

                ' Each flexPoint row whose column 0 is this element's ID becomes one grid row, in
                ' flexPoint order; flexPoint columns 5 and 6 give RASA and D size, and columns 1,
                ' 7, 8 and 9 give own port number, partner ID, partner port and partner kind.
                For intRow = 1 To frmMain.flexPoint.Rows.Count - 1
                    If frmMain.flexPoint.Item(intRow, 0) = dintBuzaiID Then

                        With flexSetuzoku
                            .Rows.Count = .Rows.Count + 1

                            .Item(intInkaiCnt, SetuzokuIndex.RASA) = frmMain.flexPoint.Item(intRow, 5)
                            .Item(intInkaiCnt, SetuzokuIndex.Dsize) = frmMain.flexPoint.Item(intRow, 6)

                            .Item(intInkaiCnt, SetuzokuIndex.BuzaiSubNo) = frmMain.flexPoint.Item(intRow, 1)
                            .Item(intInkaiCnt, SetuzokuIndex.AiteID) = frmMain.flexPoint.Item(intRow, 7)
                            .Item(intInkaiCnt, SetuzokuIndex.AiteSubNo) = frmMain.flexPoint.Item(intRow, 8)
                            .Item(intInkaiCnt, SetuzokuIndex.AiteKigou) = frmMain.flexPoint.Item(intRow, 9)

                            ' For K parts the first port is labelled "赤" and the rest "青"; J parts
                            ' keep the RASA text from flexPoint; every other kind gets "元" on the
                            ' first port and "先" on the rest.
                            If strPart(1) = "K" Then
                                If intInkaiCnt = 1 Then
                                    .Item(intInkaiCnt, SetuzokuIndex.RASA) = "赤"
                                Else
                                    .Item(intInkaiCnt, SetuzokuIndex.RASA) = "青"
                                End If
                            ElseIf strPart(1) <> "J" Then
                                If intInkaiCnt = 1 Then
                                    .Item(intInkaiCnt, SetuzokuIndex.RASA) = "元"
                                Else
                                    .Item(intInkaiCnt, SetuzokuIndex.RASA) = "先"
                                End If
                            End If

                            ' Branch numbering skips the first port; numbers appear only once
                            ' there are at least two branch ports, and the second one back-fills
                            ' the first with 1. With four ports: row 1 blank, rows 2 to 4 numbered
                            ' 1, 2, 3, and intRACnt ends at 3.
                            If intInkaiCnt > 1 Then
                                intRACnt = intRACnt + 1
                                If intRACnt > 1 Then
                                    .Item(intInkaiCnt, SetuzokuIndex.SubNo) = intRACnt
                                    If intRACnt = 2 Then
                                        .Item(intInkaiCnt - 1, SetuzokuIndex.SubNo) = intRACnt - 1
                                    End If
                                End If
                            End If

                            intInkaiCnt = intInkaiCnt + 1
                        End With

                    End If
                Next

                For intRow = 1 To flexSetuzoku.Rows.Count - 1
                    ' Only numbered branch ports get the unused checkbox; for a B part with
                    ' exactly three branches, the port numbered 2 gets plain text, so it cannot be
                    ' marked unused.
                    intSetuzokuFaceCnt = CIntSafty(flexSetuzoku.Item(intRow, SetuzokuIndex.SubNo))
                    If intSetuzokuFaceCnt >= 1 Then
                        flexSetuzoku.SetCellStyle(intRow, 5, "bool")
                        ' Ｂ分岐時の場合
                        If MstrKigou = "B" And intRACnt = 3 Then
                            intSetuzokuFaceCnt = CIntSafty(flexSetuzoku.Item(intRow, SetuzokuIndex.SubNo))
                            If intSetuzokuFaceCnt = 2 Then
                                flexSetuzoku.SetCellStyle(intRow, 5, "emp")
                            End If
                        End If
                    Else
                        flexSetuzoku.SetCellStyle(intRow, 5, "emp")
                    End If

                    ' Partner ID 9999 is what OK stores for a port marked unused, so such rows
                    ' open with the NonUse box already ticked.
                    If flexSetuzoku.Item(intRow, 7) = 9999 Then
                        flexSetuzoku.Item(intRow, 5) = True
                    End If

                    ' The release checkbox appears only for a real link, i.e. a partner ID other
                    ' than 0 and 9999.
                    If flexSetuzoku.Item(intRow, 7) = 0 Or flexSetuzoku.Item(intRow, 7) = 9999 Then
                        flexSetuzoku.SetCellStyle(intRow, 4, "emp")
                    Else
                        flexSetuzoku.SetCellStyle(intRow, 4, "bool")
                        ' Looks for the partner's flexPoint row, whose ID equals this row's
                        ' partner ID and whose column 8 equals this port's own number, and copies
                        ' the partner's D size (999 is shown as "その他") and the partner's X/Y into
                        ' this row; intInkaiCnt is reused as the loop counter here.
                        For intInkaiCnt = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint.Item(intInkaiCnt, 0) = flexSetuzoku.Item(intRow, 7) And frmMain.flexPoint.Item(intInkaiCnt, 8) = flexSetuzoku.Item(intRow, 6) Then
                                If frmMain.flexPoint.Item(intInkaiCnt, 6) = 999 Then
                                    flexSetuzoku.Item(intRow, 3) = "その他"
                                Else
                                    flexSetuzoku.Item(intRow, 3) = frmMain.flexPoint.Item(intInkaiCnt, 6)
                                End If

                                flexSetuzoku.Item(intRow, 10) = frmMain.flexPoint.Item(intInkaiCnt, 3)
                                flexSetuzoku.Item(intRow, 11) = frmMain.flexPoint.Item(intInkaiCnt, 4)

                                Exit For

                            End If
                        Next intInkaiCnt
                    End If
                Next intRow

                ' The snapshot lets cmdHinban restore partner data after it rebuilds the grid for
                ' another part; the header row is not copied.
                With flexSetuzokuBak
                    .Rows.Count = flexSetuzoku.Rows.Count
                    .Cols.Count = flexSetuzoku.Cols.Count

                    For i = 1 To flexSetuzoku.Rows.Count - 1
                        For j = 0 To flexSetuzoku.Cols.Count - 1
                            .Item(i, j) = flexSetuzoku.Item(i, j)
                        Next
                    Next
                End With

                t = Nothing

                ' Both branches do the same: show the preview panel, widen the form to 580 and
                ' draw in mode 0 from the element's stored ports.
                If MstrKigou = "B" Or MstrKigou = "C" Or MstrKigou = "c" Then
                    panZukei.Visible = True
                    Me.Width = 580
                    Call DispImage(0, intRACnt)
                Else
                    panZukei.Visible = True
                    Me.Width = 580
                    Call DispImage(0, intRACnt)
                End If

                ' Chamber shapes may preset and hide some unused boxes; this runs after the
                ' snapshot, so the snapshot holds the state before those presets.
                If MstrKigou = "C" Or MstrKigou = "c" Then
                    Call CtlSetuzokuChamber()
                End If
            End If

            ' Clearing Tag enables the colour handler, and the window switch enables saving the
            ' position on close.
            Me.Tag = ""
            OK_Button.Focus()
            mintInfoWindowSw = 1
        End If

    End Sub
    Private Sub frmPropB_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Before setup has completed the position is not stored, so an aborted open keeps the
        ' previously saved position.
        If mintInfoWindowSw = 1 Then
            L_W.InfoLeft = Me.Location.X
            L_W.InfoTop = Me.Location.Y
        End If

    End Sub
    Private Sub frmPropB_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A stored position is used when either coordinate is positive; otherwise the form's right
        ' edge is put on Panel_0's left edge and its bottom on the panel's bottom, e.g. panel at
        ' screen (300, 100), height 600, form 580×470 gives location (-280, 230).
        If L_W.InfoLeft > 0 Or L_W.InfoTop > 0 Then
            Call SetSubWindowPos(Me, 0)
        Else
            Me.Location = New Point(frmMain.Panel_0.PointToScreen(Point.Empty).X - Me.Width, frmMain.Panel_0.PointToScreen(Point.Empty).Y + frmMain.Panel_0.Height - Me.Height)
        End If

        ' Arms the one-time setup in Activated.
        Me.Tag = "Initialize"

    End Sub
    ''' <summary>
    ''' Validates the edits, then writes them to the element and to frmMain; any failed check shows
    ''' a message and returns before anything is written.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim t As Zukei = Nothing
        Dim tSetuzoku As Zukei = Nothing
        Dim intID As Short = 999
        Dim strWork As String = ""
        Dim strPart() As String = {}
        Dim strPartSetuzoku() As String = {}
        Dim intCnt As Short
        Dim intPartCnt As Short
        Dim i As Short
        Dim intIndex As Short

        Dim intRow As Short
        Dim intBuzaiRow As Short
        Dim intPointR As Short
        Dim intWork As Short
        Dim intNCnt As Short
        Dim intAiteID As Short
        Dim intAiteSubNo As Short
        Dim dbPointX As Short
        Dim dbPointY As Short
        Dim strMsg As String
        Dim strColor As String

        Dim sntWrkDevMin As Single = 0

        Dim intNBuzaiCnt As Short
        Dim intNonUseCnt As Short

        ' Index into frmMain.leadMain, one less than L_W.ZumenID.
        intIndex = L_W.ZumenID - 1

        ' Default minimum number of used ports when tbl_Dev has no usable DevMin for the part.
        sntWrkDevMin = 1

        ' [未接続ﾁｪｯｸ]
        intNBuzaiCnt = 0
        intNonUseCnt = 0

        ' 分岐のＤＢから DevMin を取得
        gcmdMst.CommandText = "select * from tbl_Dev WHERE Hinban='" & Replace(mstrHinban, "'", "''") & "' Order by Hinban"
        ' Quotes in the part number are doubled so it stays a single SQL literal; if several rows
        ' match, the last non-null DevMin wins.
        gdbRDMst = gcmdMst.ExecuteReader

        While gdbRDMst.Read
            If Not IsDBNull(gdbRDMst.Item("DevMin")) Then
                sntWrkDevMin = gdbRDMst.Item("DevMin")
            End If
        End While
        gdbRDMst.Close()


        ' A DevMin below 1 is compared with port D sizes after multiplying by 1000: a branch port
        ' of that size may not be marked unused, and at least one branch port must stay in use;
        ' e.g. 0.2 blocks marking a 200 port unused.
        If sntWrkDevMin < 1 Then

            For intRow = 1 To flexSetuzoku.Rows.Count - 1

                intWork = CIntSafty(flexSetuzoku.Item(intRow, SetuzokuIndex.SubNo))

                ' Only numbered branch ports take part in the count; the first port and any branch
                ' port left without a number are ignored.
                If intWork >= 1 Then
                    If flexSetuzoku.Item(intRow, SetuzokuIndex.NonUse) = True Then

                        intWork = CIntSafty(flexSetuzoku.Item(intRow, SetuzokuIndex.Dsize))
                        If intWork = CInt(sntWrkDevMin * 1000) Then

                            intWork = CIntSafty(flexSetuzoku.Item(intRow, SetuzokuIndex.Dsize))

                            strMsg = intWork & "φ の接続口は未使用にできません。" & vbCrLf & "接続口を確認して下さい。"
                            MsgBox(strMsg, MsgBoxStyle.Information, "未接続ﾁｪｯｸ")
                            Exit Sub
                        End If
                        intNonUseCnt = intNonUseCnt + 1

                    End If

                    intNBuzaiCnt = intNBuzaiCnt + 1

                End If

            Next intRow

            ' When there are no numbered ports the minimum check does not apply.
            If intNBuzaiCnt = 0 Then
            Else
                If intNBuzaiCnt - intNonUseCnt < 1 Then
                    strMsg = "部材( " & mstrHinban & " ) の最低接続口数は、" & CInt(sntWrkDevMin) & " 個です。" & vbCrLf & "未使用とした 接続口を確認して下さい。"
                    MsgBox(strMsg, MsgBoxStyle.Information, "未接続ﾁｪｯｸ")
                    Exit Sub
                End If
            End If
        Else

            ' For DevMin of 1 or more, the numbered ports not marked unused must be at least
            ' DevMin; e.g. four numbered ports with two unused against DevMin 3 gives 2 < 3 and
            ' stops the save.
            For intRow = 1 To flexSetuzoku.Rows.Count - 1

                intWork = CIntSafty(flexSetuzoku.Item(intRow, SetuzokuIndex.SubNo))
                If intWork >= 1 Then

                    If flexSetuzoku.Item(intRow, SetuzokuIndex.NonUse) = True Then
                        intNonUseCnt = intNonUseCnt + 1
                    End If

                    intNBuzaiCnt = intNBuzaiCnt + 1

                End If

            Next intRow

            If intNBuzaiCnt = 0 Then
            Else
                If intNBuzaiCnt - intNonUseCnt < sntWrkDevMin Then
                    strMsg = "部材( " & mstrHinban & " ) の最低接続口数は、" & CInt(sntWrkDevMin) & " 個です。" & vbCrLf & "未使用とした 接続口を確認して下さい。"
                    MsgBox(strMsg, MsgBoxStyle.Information, "未接続ﾁｪｯｸ")
                    Exit Sub
                End If

            End If

        End If

        ' 分岐チャンバの未使用チェック
        If chkChamber80ConectB() = False Then

            ' chkChamber80ConectB shows its own message, so the handler only returns.
            Exit Sub

        End If

        ' Both zeta values must lie strictly between 0 and 99; the 99 that GetZeta returns when
        ' nothing is stored fails this test, so the user has to type a value.
        If mintZetaHand = 1 Then
            Dim sntZeta As Single

            With txtZetaSA
                sntZeta = CSngSafty(.Text)
            End With

            If sntZeta > 0 And sntZeta < 99 Then
            Else
                MsgBox("ζ 値を確認してください。" & vbCrLf & "　0 < 「ζ値」 < 99　の値をセットしてください。", MsgBoxStyle.Information, "ζ 値確認")
                txtZetaSA.Focus()
                Exit Sub
            End If

            With txtZetaRA
                sntZeta = CSngSafty(.Text)
            End With

            If sntZeta > 0 And sntZeta < 99 Then
            Else
                MsgBox("ζ値を確認してください。" & vbCrLf & "　0 < 「ζ値」 < 99　の値をセットしてください。", MsgBoxStyle.Information, "ζ 値確認")
                txtZetaRA.Focus()
                Exit Sub
            End If
        End If


        ' 続行
        For Each t In mcolZukeis
            ' Finds the selected element again; the writes below go to this instance.
            If t.blnSelect Then
                intID = t.intType
                Exit For
            End If
        Next t

        intCnt = SplitStringByDelimiter(t.strStrings, strPart, ",")
        ' Without fields there is nothing to update and the form just closes.
        If intCnt <= 1 Then
            t = Nothing
            Me.Close()
        Else

            mintHontaiID = strPart(5)
            dintBuzaiID = strPart(6)

            ' Selects the flexSystem row whose column 9 holds this element's ID, keeping frmMain's
            ' system list on the edited element.
            For intRow = 1 To frmMain.flexSystem.Rows.Count - 1
                If frmMain.flexSystem.Item(intRow, 9) = dintBuzaiID Then
                    frmMain.flexSystem.Row = intRow
                    Exit For
                End If
            Next

            ' intBuzaiRow is kept after the loop; later steps write the part number, D size and
            ' zeta values into this flexBuzai row.
            For intBuzaiRow = 1 To frmMain.flexBuzai.Rows.Count - 1
                If frmMain.flexBuzai.Item(intBuzaiRow, 2) = dintBuzaiID Then
                    frmMain.flexBuzai.Row = intBuzaiRow
                    Exit For
                End If
            Next

            ' The whole block runs only when cmdHinban chose a different part; it resets
            ' frmMain.mintDuctCalc to 0 and then rebuilds the record, size, ports and flexPoint
            ' rows.
            If mstrHinban <> lblHinban.Tag Then
                frmMain.mintDuctCalc = 0
                ' C分岐時ストリング配列が１０の場合は、型式で使用しない配列要素を一つ加えて１１にする
                If strPart(1) = "C" Or strPart(1) = "c" Then
                    ' A 10-field chamber record gets a trailing comma, giving an empty field 10,
                    ' so strPart(10) exists for the shape code below.
                    If intCnt = 10 Then
                        t.strStrings = t.strStrings & ","
                        intCnt = SplitStringByDelimiter(t.strStrings, strPart, ",")
                    End If
                End If

                ' Fields 1, 2, 3 and 7 take the kind, type, name and part number chosen in
                ' cmdHinban; the other fields keep their old values.
                strPart(7) = mstrHinban
                strPart(2) = MintKikiType
                strPart(1) = MstrKigou
                strPart(3) = mstrHinmei

                ' A shape code of 0 or blank is stored as 5.
                If strPart(1) = "C" Or strPart(1) = "c" Then
                    strWork = mintShapeType
                    If CIntSafty(strWork) = 0 Then
                        mintShapeType = 5
                    End If
                    strPart(10) = mintShapeType
                End If

                ' Joins the fields back with commas and no trailing comma, e.g. 11 fields produce
                ' 10 commas.
                t.strStrings = ""
                For i = 0 To intCnt - 1
                    t.strStrings = t.strStrings & strPart(i)
                    If i = intCnt - 1 Then
                    Else
                        t.strStrings = t.strStrings & ","
                    End If
                Next i

                ' 外型寸法を lngValue5, lngValue7 に代入
                If mintShapeType = 7 Then
                    Dim lngW As Short = 0
                    Dim intW As Short = 60
                    lngW = intW * 6 * 1.3
                    t.lngValue5 = CDblSafty(lngW) / CDblSafty(frmMain.lblScalePlanning.Text)
                ElseIf mintShapeType = 41 Then
                    Dim lngW As Short = 530
                    Dim lngD As Short = 700
                    t.lngValue5 = CDblSafty(lngW) / CDblSafty(frmMain.lblScalePlanning.Text)
                    t.lngValue7 = CDblSafty(lngD) / CDblSafty(frmMain.lblScalePlanning.Text)
                Else
                    If mintShapeType = 42 Or mintShapeType = 43 Or _
                               mintShapeType = 44 Or mintShapeType = 45 Or _
                               mintShapeType = 46 Or mintShapeType = 47 Then

                        Dim lngW As Short = 750
                        Dim lngD As Short = 750

                        t.lngValue5 = CDblSafty(lngW) / CDblSafty(frmMain.lblScalePlanning.Text)
                        t.lngValue7 = CDblSafty(lngD) / CDblSafty(frmMain.lblScalePlanning.Text)
                    Else
                        If mintShapeType = 71 Or mintShapeType = 72 Or _
                               mintShapeType = 73 Or mintShapeType = 74 Or _
                               mintShapeType = 75 Or mintShapeType = 76 Then

                            Dim lngW As Short = 600

                            t.lngValue5 = CDblSafty(lngW) / CDblSafty(frmMain.lblScalePlanning.Text)
                        Else
                            Dim lngW As Short = 0
                            Dim intW As Short = 60
                            lngW = intW * 6
                            t.lngValue5 = CDblSafty(lngW) / CDblSafty(frmMain.lblScalePlanning.Text)
                        End If
                    End If
                End If

                ' flexBuzai column 3 gets the part number and column 8 the D size from the part
                ' selection.
                t.strHinban = mstrHinban
                frmMain.flexBuzai.Item(intBuzaiRow, 3) = mstrHinban
                frmMain.flexBuzai.Item(intBuzaiRow, 8) = MintDsize

                ' ﾌﾟﾛﾊﾟﾃｨで変更した機器の接続情報を更新する
                For i = 0 To 19
                    ' RAPointWork is zeroed and ConPointWork copied in before the repaint; the
                    ' loop after the repaint reads point coordinates from RAPointWork and treats
                    ' any X still at 0 as no point.
                    t.RAPointWork(i).X = 0
                    t.RAPointWork(i).Y = 0
                    t.ConPointWork(i) = ConPointWork(i)
                Next i
                t.intFaceCnt_R = mintFaceCnt_R
                t.intFaceCnt_L = mintFaceCnt_L
                t.intFaceCnt_U = mintFaceCnt_U
                t.intFaceCnt_D = mintFaceCnt_D

                ' The repaint must come before the coordinate copies below because they read
                ' RAPointWork after it.
                frmMain.leadMain(intIndex).ForceRepaint()

                ' Point n goes into grid row n+1, so new coordinates land in columns 10 and 11 by
                ' position; rows whose point has X of 0 keep their old values.
                intRow = 1
                For intNCnt = 0 To 19
                    If t.RAPointWork(intNCnt).X > 0 Then
                        flexSetuzoku.Item(intRow, 10) = t.RAPointWork(intNCnt).X
                        flexSetuzoku.Item(intRow, 11) = t.RAPointWork(intNCnt).Y
                    End If
                    intRow = intRow + 1
                Next intNCnt

                ' Walks bottom-up so that removing a row does not shift rows that have not been
                ' checked yet; this drops every old point row of the element.
                For intNCnt = (frmMain.flexPoint.Rows.Count - 1) To 1 Step -1
                    If frmMain.flexPoint.Item(intNCnt, 0) = dintBuzaiID Then
                        frmMain.flexPoint.RemoveItem(intNCnt)
                    End If
                Next

                ' Appends one flexPoint row per point with X above 0, numbered i+1, with kind,
                ' coordinates and port data from the element and partner data from grid row i+1.
                For i = 0 To 20
                    intRow = i + 1
                    If t.RAPointWork(i).X > 0 Then

                        With frmMain.flexPoint
                            .Rows.Count = .Rows.Count + 1
                            intWork = .Rows.Count - 1
                            .Item(intWork, 0) = dintBuzaiID
                            .Item(intWork, 1) = i + 1
                            .Item(intWork, 2) = t.strKigou
                            .Item(intWork, 3) = t.RAPointWork(i).X
                            .Item(intWork, 4) = t.RAPointWork(i).Y
                            .Item(intWork, 5) = t.ConPointWork(i).Syu
                            .Item(intWork, 6) = t.ConPointWork(i).Dsize
                            .Item(intWork, 7) = flexSetuzoku.Item(intRow, 7)
                            .Item(intWork, 8) = flexSetuzoku.Item(intRow, 8)
                            .Item(intWork, 9) = flexSetuzoku.Item(intRow, 9)
                        End With

                    End If
                Next i

                ' 接続先の座標を更新する
                dbPointX = 0
                ' Remembers where each partner point was before it moves onto this element's new
                ' coordinates.
                dbPointY = 0
                For intRow = 1 To flexSetuzoku.Rows.Count - 1
                    ' For every linked port, the partner's flexPoint row (partner ID in column 0,
                    ' partner port in column 1) gets the new coordinates, and the partner
                    ' element's end that sat at the old position follows.
                    If flexSetuzoku.Item(intRow, 7) > 0 Then
                        intAiteID = flexSetuzoku.Item(intRow, 7)
                        intAiteSubNo = flexSetuzoku.Item(intRow, 8)
                        For intPointR = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint.Item(intPointR, 0) = intAiteID And frmMain.flexPoint.Item(intPointR, 1) = intAiteSubNo Then
                                dbPointX = frmMain.flexPoint.Item(intPointR, 3)
                                dbPointY = frmMain.flexPoint.Item(intPointR, 4)
                                frmMain.flexPoint.Item(intPointR, 3) = flexSetuzoku.Item(intRow, 10)
                                frmMain.flexPoint.Item(intPointR, 4) = flexSetuzoku.Item(intRow, 11)

                                ' The partner element is the one whose field 6 equals the partner
                                ' ID; whichever end, lngValue1/2 or lngValue3/4, matches the old
                                ' position moves, and only the first match is changed.
                                For Each tSetuzoku In mcolZukeis
                                    intPartCnt = SplitStringByDelimiter(tSetuzoku.strStrings, strPartSetuzoku, ",")
                                    If intPartCnt > 1 Then
                                        If strPartSetuzoku(6) = intAiteID Then
                                            If dbPointX = tSetuzoku.lngValue1 And dbPointY = tSetuzoku.lngValue2 Then
                                                tSetuzoku.lngValue1 = frmMain.flexPoint.Item(intPointR, 3)
                                                tSetuzoku.lngValue2 = frmMain.flexPoint.Item(intPointR, 4)
                                                Exit For
                                            End If
                                            If dbPointX = tSetuzoku.lngValue3 And dbPointY = tSetuzoku.lngValue4 Then
                                                tSetuzoku.lngValue3 = frmMain.flexPoint.Item(intPointR, 3)
                                                tSetuzoku.lngValue4 = frmMain.flexPoint.Item(intPointR, 4)
                                                Exit For
                                            End If
                                        End If
                                    End If
                                Next tSetuzoku
                                tSetuzoku = Nothing
                            End If
                        Next intPointR
                    End If
                Next intRow

            End If

            ' 解除した接続を消去する
            For intRow = 1 To flexSetuzoku.Rows.Count - 1
                ' Runs even when the part is unchanged: a ticked release box clears the link
                ' fields (partner ID, port, kind) both on the partner's own row and on any row
                ' that points at the partner.
                If flexSetuzoku.Item(intRow, 4) = True Then
                    intAiteID = flexSetuzoku.Item(intRow, 7)
                    intAiteSubNo = flexSetuzoku.Item(intRow, 8)
                    For intPointR = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(intPointR, 0) = intAiteID And frmMain.flexPoint.Item(intPointR, 1) = intAiteSubNo Then
                            frmMain.flexPoint.Item(intPointR, 7) = 0
                            frmMain.flexPoint.Item(intPointR, 8) = 0
                            frmMain.flexPoint.Item(intPointR, 9) = ""
                        End If
                        If frmMain.flexPoint.Item(intPointR, 7) = intAiteID And frmMain.flexPoint.Item(intPointR, 8) = intAiteSubNo Then
                            frmMain.flexPoint.Item(intPointR, 7) = 0
                            frmMain.flexPoint.Item(intPointR, 8) = 0
                            frmMain.flexPoint.Item(intPointR, 9) = ""
                        End If
                    Next intPointR
                End If
            Next intRow

            ' 未使用とした接続口を設定する
            For intRow = 1 To flexSetuzoku.Rows.Count - 1
                ' Applies the unused boxes: a ticked box unlinks the partner and marks this
                ' element's own port row with partner 9999, port 0 and kind "Z"; an unticked box
                ' on a row still holding 9999 resets that row to unlinked.
                intAiteID = flexSetuzoku.Item(intRow, 7)
                intAiteSubNo = flexSetuzoku.Item(intRow, 8)
                If flexSetuzoku.Item(intRow, 5) = True Then
                    For intPointR = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(intPointR, 0) = intAiteID And frmMain.flexPoint.Item(intPointR, 1) = intAiteSubNo Then
                            frmMain.flexPoint.Item(intPointR, 7) = 0
                            frmMain.flexPoint.Item(intPointR, 8) = 0
                            frmMain.flexPoint.Item(intPointR, 9) = ""
                        End If
                        If frmMain.flexPoint.Item(intPointR, 0) = dintBuzaiID And frmMain.flexPoint.Item(intPointR, 1) = flexSetuzoku.Item(intRow, 6) Then
                            frmMain.flexPoint.Item(intPointR, 7) = 9999
                            frmMain.flexPoint.Item(intPointR, 8) = 0
                            frmMain.flexPoint.Item(intPointR, 9) = "Z"
                        End If
                    Next intPointR
                Else
                    If intAiteID = 9999 Then
                        For intPointR = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint.Item(intPointR, 0) = dintBuzaiID Then
                                If frmMain.flexPoint.Item(intPointR, 1) = flexSetuzoku.Item(intRow, 6) Then
                                    frmMain.flexPoint.Item(intPointR, 7) = 0
                                    frmMain.flexPoint.Item(intPointR, 8) = 0
                                    frmMain.flexPoint.Item(intPointR, 9) = ""
                                End If
                            End If
                        Next intPointR
                    End If
                End If
            Next intRow

            ' The chosen colour is written only for B, C and c elements and only when it differs
            ' from the colour the element had on opening.
            If MstrKigou = "B" Or MstrKigou = "C" Or MstrKigou = "c" Then
                strColor = ""
                For i = 0 To 4
                    If optColorCode(i).Checked Then
                        strColor = strColorName(i)
                        Exit For
                    End If
                Next
                If mstrColorCodeName <> strColor Then
                    t.strColorCodeName = strColor
                End If
            End If
            t = Nothing

            ' flexBuzai column 31 gets the SA value and column 30 the RA value; parts without hand
            ' entry get 0 in both.
            If mintZetaHand = 1 Then
                frmMain.flexBuzai.Item(intBuzaiRow, 31) = CSngSafty(txtZetaSA.Text)
                frmMain.flexBuzai.Item(intBuzaiRow, 30) = CSngSafty(txtZetaRA.Text)
            Else
                frmMain.flexBuzai.Item(intBuzaiRow, 30) = 0
                frmMain.flexBuzai.Item(intBuzaiRow, 31) = 0
            End If

            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Lets the user pick another part in frmHinSelect and rebuilds the form's pending ports from
    ''' the master table for the element's original kind; nothing outside the form changes until OK.
    ''' </summary>
    Private Sub cmdHinban_Click(ByVal sender As Object, _
                        ByVal e As System.EventArgs) Handles cmdHinban.Click
        Dim csBool As C1.Win.C1FlexGrid.CellStyle

        Dim intCnt As Short
        Dim intCol_K As Short
        Dim intRow As Short
        Dim intBuzaiCnt As Short
        Dim intSymbolRow As Short
        Dim stBuzaiIDs() As String = {}
        Dim t As Zukei = Nothing
        Dim strMsg As String
        Dim strHinban As String = ""
        Dim intResult As Short
        Dim strShape As String
        Dim sngSize As Single

        Dim intFaceCnt As Short

        Dim intInkaiCnt As Short
        Dim intNCnt As Short
        Dim intNBuzaiCnt As Short

        Dim intBtnCnt As Short

        For Each t In mcolZukeis
            If t.blnSelect Then
                Exit For
            End If
        Next t

        ' The element's record gives the fields used to locate its symbol row below and the kind
        ' that selects the master table.
        intBuzaiCnt = SplitStringByDelimiter(t.strStrings, stBuzaiIDs, ",")

        intSymbolRow = 0
        Debug.Print(frmMain.flexSymbol.Row)

        ' Selects the flexSymbol row whose columns 7, 5 and 4 equal fields 4, 2 and 1 of the
        ' record; intSymbolRow keeps the row where the search stopped.
        With frmMain.flexSymbol
            If intBuzaiCnt > 1 Then
                For intSymbolRow = 1 To .Rows.Count - 1
                    If .Item(intSymbolRow, 7) = stBuzaiIDs(4) Then
                        If .Item(intSymbolRow, 5) = stBuzaiIDs(2) Then
                            If .Item(intSymbolRow, 4) = stBuzaiIDs(1) Then
                                frmMain.flexSymbol.Row = intSymbolRow
                                Exit For
                            End If
                        End If
                    End If
                Next intSymbolRow
            End If
        End With

        ' Cancel, or picking the part already in the form, disposes the dialog and leaves
        ' everything as it was.
        intResult = frmHinSelect.ShowDialog()


        If intResult = DialogResult.Cancel Then
            frmHinSelect.Dispose()
            Exit Sub
        Else
            If mstrHinban = frmHinSelect.MstrHinban Then
                frmHinSelect.Dispose()
                Exit Sub
            End If

            ' The new values stay in form fields; lblHinban.Tag still holds the original number,
            ' so OK detects the change.
            MintKikiType = frmHinSelect.MintKikiType
            MintDsize = frmHinSelect.MintDsize
            MstrKigou = frmHinSelect.MstrKigou
            strHinban = frmHinSelect.MstrHinban

            lblHinban.Text = strHinban

            mstrHinban = strHinban

            ' Zeta visibility and values are re-evaluated for the new part, still read from
            ' flexBuzai by the element's ID.
            chkZetaHand(mstrHinban)
            If mintZetaHand = 1 Then
                Dim sntZeta As Single = 0
                Dim siSA As Short = 0

                siSA = 1
                sntZeta = GetZeta(mstrHinban, siSA, dintBuzaiID)
                txtZetaSA.Text = sntZeta

                siSA = 0
                sntZeta = GetZeta(mstrHinban, siSA, dintBuzaiID)
                txtZetaRA.Text = sntZeta
            End If


            strMsg = ""

            ' Once the symbol search has run, intSymbolRow is non-zero and the name comes from
            ' column 6 of that row; otherwise field 3 of the record is used.
            If intSymbolRow <> 0 Then
                ' 変更前のシンボルの部品名を表示
                strMsg = frmMain.flexSymbol.Item(intSymbolRow, 6)
            Else
                strMsg = stBuzaiIDs(3)
            End If

            lblHinban.Text = lblHinban.Text & vbCrLf & "  " & strMsg

            mstrHinmei = strMsg

            ' The kind test uses the element's original kind, so a shape code is taken only when a
            ' chamber is edited.
            If stBuzaiIDs(1) = "C" Or stBuzaiIDs(1) = "c" Then
                mintShapeType = frmHinSelect.MintShapeType
            End If

            frmHinSelect.Dispose()

            ' Counters and slots 0 to 19 are cleared so no port of the previous part survives; the
            ' rebuild below treats only slots with Dsize above 0 as ports.
            mintFaceCnt_R = 0
            mintFaceCnt_L = 0
            mintFaceCnt_U = 0
            mintFaceCnt_D = 0

            For intCnt = 0 To 19
                ConPointWork(intCnt).Face = ""
                ConPointWork(intCnt).Dsize = 0
                ConPointWork(intCnt).Syu = ""
            Next

            ' ↓接続情報を取得
            Select Case stBuzaiIDs(1)
                ' Each kind reads its own master table by part number and uses only the first
                ' record; B sizes are stored as read, while C, J and K multiply by 1000.
                Case "B"
                    gcmdMst.CommandText = "select * from tbl_branchY_V WHERE PN_branchY='" & Replace(mstrHinban, "'", "''") & "' Order by PN_branchY"
                    gdbRDMst = gcmdMst.ExecuteReader
                    ' 最初のレコードを選択します
                    While gdbRDMst.Read
                        ' ダクトLが存在するか
                        If Not IsDBNull(gdbRDMst.Item("duct")) Then
                            intCnt = 0
                            ConPointWork(intCnt).Face = "L"
                            ConPointWork(intCnt).Dsize = gdbRDMst.Item("duct")
                            mintFaceCnt_L = mintFaceCnt_L + 1
                            intCnt = intCnt + 1
                        End If

                        ' ダクトR1が存在するか
                        If Not IsDBNull(gdbRDMst.Item("duct1")) Then
                            ConPointWork(intCnt).Face = "R"
                            ConPointWork(intCnt).Dsize = gdbRDMst.Item("duct1")
                            mintFaceCnt_R = mintFaceCnt_R + 1
                            intCnt = intCnt + 1
                        End If

                        ' ダクトR2が存在するか
                        If Not IsDBNull(gdbRDMst.Item("duct2")) Then
                            ConPointWork(intCnt).Face = "R"
                            ConPointWork(intCnt).Dsize = gdbRDMst.Item("duct2")
                            mintFaceCnt_R = mintFaceCnt_R + 1
                            intCnt = intCnt + 1
                        End If

                        ' ダクトR3が存在するか
                        If Not IsDBNull(gdbRDMst.Item("duct3")) Then
                            ConPointWork(intCnt).Face = "R"
                            ConPointWork(intCnt).Dsize = gdbRDMst.Item("duct3")
                            mintFaceCnt_R = mintFaceCnt_R + 1
                            intCnt = intCnt + 1
                        End If

                        Exit While
                    End While
                    gdbRDMst.Close()

                Case "C", "c"
                    gcmdMst.CommandText = "select * from tbl_chamber WHERE PN_chamber='" & Replace(mstrHinban, "'", "''") & "' Order by PN_chamber"
                    gdbRDMst = gcmdMst.ExecuteReader
                    ' 最初のレコードを選択します
                    While gdbRDMst.Read
                        ' ダクトLが存在するか
                        If Not IsDBNull(gdbRDMst.Item("duct")) Then
                            intCnt = 0
                            ConPointWork(intCnt).Face = "L"
                            ConPointWork(intCnt).Dsize = gdbRDMst.Item("duct") * 1000
                            mintFaceCnt_L = mintFaceCnt_L + 1
                            intCnt = intCnt + 1
                        End If

                        ' The highest numbered zetaSA/zetaRA pair that is not 999 sets the port
                        ' count; e.g. zetaSA7 at 999 but zetaRA6 set gives 6, and when the pairs 4
                        ' to 7 are all 999 the count stays at 4.
                        mintFaceCnt_R = 4
                        If gdbRDMst.Item("zetaSA7") <> 999 Or gdbRDMst.Item("zetaRA7") <> 999 Then
                            mintFaceCnt_R = 7
                        ElseIf gdbRDMst.Item("zetaSA6") <> 999 Or gdbRDMst.Item("zetaRA6") <> 999 Then
                            mintFaceCnt_R = 6
                        ElseIf gdbRDMst.Item("zetaSA5") <> 999 Or gdbRDMst.Item("zetaRA5") <> 999 Then
                            mintFaceCnt_R = 5
                        ElseIf gdbRDMst.Item("zetaSA4") <> 999 Or gdbRDMst.Item("zetaRA4") <> 999 Then
                            mintFaceCnt_R = 4
                        End If

                        ' ４面、多面に対応
                        For intCnt = 0 To mintFaceCnt_R - 1
                            ' Ports go into slots 1 onward (slot 0 is the L port); with 7 ports,
                            ' shape 41 puts ports 1 and 2 up, 3 to 5 right and 6 and 7 down, while
                            ' other shapes put only the first up and the last down; with 6 ports
                            ' the first is up and the last down.
                            If mintFaceCnt_R = 7 Then  ' 7面のとき
                                strShape = gdbRDMst.Item("Shape").ToString   ' 型式
                                If CIntSafty(strShape) = 41 Then
                                    If intCnt <= 1 Then
                                        ConPointWork(intCnt + 1).Face = "U"
                                    ElseIf intCnt >= 5 Then
                                        ConPointWork(intCnt + 1).Face = "D"
                                    Else
                                        ConPointWork(intCnt + 1).Face = "R"
                                    End If
                                Else
                                    If intCnt = 0 Then
                                        ConPointWork(intCnt + 1).Face = "U"
                                    ElseIf intCnt = 6 Then
                                        ConPointWork(intCnt + 1).Face = "D"
                                    Else
                                        ConPointWork(intCnt + 1).Face = "R"
                                    End If
                                End If
                            ElseIf mintFaceCnt_R = 6 Then ' 6面のとき
                                If intCnt = 0 Then
                                    ConPointWork(intCnt + 1).Face = "U"
                                ElseIf intCnt = 5 Then
                                    ConPointWork(intCnt + 1).Face = "D"
                                Else
                                    ConPointWork(intCnt + 1).Face = "R"
                                End If
                            Else ' それ以外
                                ConPointWork(intCnt + 1).Face = "R"
                            End If
                            ' Each port size comes from GetChamberSize2 by port index and is
                            ' scaled by 1000 like the L port.
                            sngSize = GetChamberSize2(mstrHinban, intCnt)
                            ConPointWork(intCnt + 1).Dsize = sngSize * 1000
                        Next

                        ' Face counts are reduced after the loop: 7 ports become 5 right, 1 up and
                        ' 1 down, and 6 become 4, 1 and 1; the 6 check does not fire after a 7
                        ' because the count is 5 by then.
                        If mintFaceCnt_R = 7 Then  ' 7面のとき
                            mintFaceCnt_R = 5
                            mintFaceCnt_U = 1
                            mintFaceCnt_D = 1
                        End If
                        If mintFaceCnt_R = 6 Then ' 6面のとき
                            mintFaceCnt_R = 4
                            mintFaceCnt_U = 1
                            mintFaceCnt_D = 1
                        End If

                        strShape = gdbRDMst.Item("Shape").ToString   ' 型式
                        ' Shape 41 overrides the counts to 3 right, 2 up and 2 down.
                        If CIntSafty(strShape) = 41 Then
                            mintFaceCnt_R = 3
                            mintFaceCnt_U = 2
                            mintFaceCnt_D = 2
                        End If
                        strShape = gdbRDMst.Item("Shape").ToString   ' 型式
                        ' Shape minus 3 selects a fixed seven-port layout in slots 1 to 7; e.g.
                        ' shapes 42 to 44 give up, up, right, right, down, down, left, and any
                        ' slot left with size 0 takes the size of slot 1.
                        Select Case CIntSafty(strShape) - 3
                            Case 39, 40, 41
                                For intCnt = 0 To 6
                                    If intCnt <= 1 Then
                                        ConPointWork(intCnt + 1).Face = "U"
                                    ElseIf intCnt = 6 Then
                                        ConPointWork(intCnt + 1).Face = "L" ' L面は最後につける
                                    ElseIf intCnt >= 4 Then
                                        ConPointWork(intCnt + 1).Face = "D"
                                    Else
                                        ConPointWork(intCnt + 1).Face = "R"
                                    End If

                                    If ConPointWork(intCnt + 1).Dsize = 0 Then
                                        ConPointWork(intCnt + 1).Dsize = ConPointWork(1).Dsize
                                    End If

                                Next
                                mintFaceCnt_R = 2
                                mintFaceCnt_U = 2
                                mintFaceCnt_D = 2
                                mintFaceCnt_L = 2

                            ' Shapes 45 to 47 mirror the previous layout: the first two ports face
                            ' down and ports 5 and 6 face up.
                            Case 42, 43, 44
                                For intCnt = 0 To 6
                                    If intCnt <= 1 Then
                                        ConPointWork(intCnt + 1).Face = "D"
                                    ElseIf intCnt = 6 Then
                                        ConPointWork(intCnt + 1).Face = "L" ' L面は最後につける
                                    ElseIf intCnt >= 4 Then
                                        ConPointWork(intCnt + 1).Face = "U"
                                    Else
                                        ConPointWork(intCnt + 1).Face = "R"
                                    End If
                                    If ConPointWork(intCnt + 1).Dsize = 0 Then
                                        ConPointWork(intCnt + 1).Dsize = ConPointWork(1).Dsize
                                    End If

                                Next
                                mintFaceCnt_R = 2
                                mintFaceCnt_U = 2
                                mintFaceCnt_D = 2
                                mintFaceCnt_L = 2
                            ' Shapes 71 to 73 put three ports up, one right and three down, with
                            ' the single left port in slot 0.
                            Case 68, 69, 70
                                For intCnt = 0 To 6
                                    If intCnt <= 2 Then
                                        ConPointWork(intCnt + 1).Face = "U"
                                    ElseIf intCnt >= 4 Then
                                        ConPointWork(intCnt + 1).Face = "D"
                                    Else
                                        ConPointWork(intCnt + 1).Face = "R"
                                    End If
                                    If ConPointWork(intCnt + 1).Dsize = 0 Then
                                        ConPointWork(intCnt + 1).Dsize = ConPointWork(1).Dsize
                                    End If
                                Next
                                mintFaceCnt_L = 1
                                mintFaceCnt_R = 1
                                mintFaceCnt_U = 3
                                mintFaceCnt_D = 3

                            ' Shapes 74 to 76 mirror that: three down, one right, three up.
                            Case 71, 72, 73
                                For intCnt = 0 To 6
                                    If intCnt <= 2 Then
                                        ConPointWork(intCnt + 1).Face = "D"
                                    ElseIf intCnt >= 4 Then
                                        ConPointWork(intCnt + 1).Face = "U"
                                    Else
                                        ConPointWork(intCnt + 1).Face = "R"
                                    End If
                                    If ConPointWork(intCnt + 1).Dsize = 0 Then
                                        ConPointWork(intCnt + 1).Dsize = ConPointWork(1).Dsize
                                    End If
                                Next
                                mintFaceCnt_L = 1
                                mintFaceCnt_R = 1
                                mintFaceCnt_U = 3
                                mintFaceCnt_D = 3

                            ' Shape 80 uses the same layout as shapes 71 to 73.
                            Case 77
                                For intCnt = 0 To 6
                                    If intCnt <= 2 Then
                                        ConPointWork(intCnt + 1).Face = "U"
                                    ElseIf intCnt >= 4 Then
                                        ConPointWork(intCnt + 1).Face = "D"
                                    Else
                                        ConPointWork(intCnt + 1).Face = "R"
                                    End If
                                    If ConPointWork(intCnt + 1).Dsize = 0 Then
                                        ConPointWork(intCnt + 1).Dsize = ConPointWork(1).Dsize
                                    End If
                                Next
                                mintFaceCnt_L = 1
                                mintFaceCnt_R = 1
                                mintFaceCnt_U = 3
                                mintFaceCnt_D = 3

                            ' Shape 3 keeps one left port and two right ports; the faces of slots
                            ' 3 and 4 are blanked.
                            Case 0
                                mintFaceCnt_L = 1
                                ConPointWork(0).Face = "L"

                                mintFaceCnt_R = 2
                                ConPointWork(1).Face = "R"
                                ConPointWork(2).Face = "R"
                                ConPointWork(3).Face = ""
                                ConPointWork(4).Face = ""

                        End Select
                        Exit While
                    End While
                    gdbRDMst.Close()

                ' A J part gets two ports, left and right, both labelled "OA" and both sized from
                ' the single duct column.
                Case "J"
                    gcmdMst.CommandText = "select * from tbl_filterunit WHERE PN_filterunit='" & Replace(mstrHinban, "'", "''") & "' Order by PN_filterunit"
                    gdbRDMst = gcmdMst.ExecuteReader
                    ' 最初のレコードを選択します
                    While gdbRDMst.Read
                        ' ダクトLが存在するか
                        If Not IsDBNull(gdbRDMst.Item("duct")) Then
                            intCnt = 0
                            ConPointWork(intCnt).Face = "L"
                            ConPointWork(intCnt).Syu = "OA"
                            ConPointWork(intCnt).Dsize = gdbRDMst.Item("duct") * 1000
                            mintFaceCnt_L = mintFaceCnt_L + 1
                            intCnt = intCnt + 1

                            ConPointWork(intCnt).Face = "R"
                            ConPointWork(intCnt).Syu = "OA"
                            ConPointWork(intCnt).Dsize = gdbRDMst.Item("duct") * 1000
                            mintFaceCnt_R = mintFaceCnt_R + 1
                            intCnt = intCnt + 1
                        End If

                        Exit While
                    End While
                    gdbRDMst.Close()

                ' A K part has its duct1 port on the left and its duct2 port on the right; a
                ' missing column simply leaves that port out.
                Case "K"
                    gcmdMst.CommandText = "select * from tbl_reducer WHERE PN_reducer='" & Replace(mstrHinban, "'", "''") & "' Order by PN_reducer"
                    gdbRDMst = gcmdMst.ExecuteReader
                    ' 最初のレコードを選択します
                    While gdbRDMst.Read

                        intCnt = 0
                        ' ダクトR1が存在するか
                        If Not IsDBNull(gdbRDMst.Item("duct1")) Then
                            ConPointWork(intCnt).Face = "L"
                            ConPointWork(intCnt).Dsize = gdbRDMst.Item("duct1") * 1000
                            mintFaceCnt_L = mintFaceCnt_L + 1
                            intCnt = intCnt + 1
                        End If

                        ' ダクトR2が存在するか
                        If Not IsDBNull(gdbRDMst.Item("duct2")) Then
                            ConPointWork(intCnt).Face = "R"
                            ConPointWork(intCnt).Dsize = gdbRDMst.Item("duct2") * 1000
                            mintFaceCnt_R = mintFaceCnt_R + 1
                            intCnt = intCnt + 1
                        End If

                        Exit While
                    End While
                    gdbRDMst.Close()
            End Select

            ' 接続一覧再作成
            intInkaiCnt = 1
            ' The styles are registered again because the grid is rebuilt here, using the same
            ' names as in Activated.
            csBool = flexSetuzoku.Styles.Add("emp")
            csBool.DataType = Type.GetType("System.String")
            csBool = flexSetuzoku.Styles.Add("bool")
            csBool.DataType = Type.GetType("System.Boolean")
            csBool.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

            intNBuzaiCnt = 0
            intBtnCnt = 0
            intCol_K = 0

            ' Rebuild: one row per slot with Dsize above 0, in slot order, with the same RASA
            ' labelling as Activated.
            flexSetuzoku.Rows.Count = 1
            For intCnt = 0 To 19
                If ConPointWork(intCnt).Dsize > 0 Then
                    With flexSetuzoku
                        .Rows.Count = .Rows.Count + 1
                        .Item(intInkaiCnt, SetuzokuIndex.RASA) = ConPointWork(intCnt).Syu
                        .Item(intInkaiCnt, SetuzokuIndex.Dsize) = ConPointWork(intCnt).Dsize

                        If stBuzaiIDs(1) = "K" Then
                            If intInkaiCnt = 1 Then
                                .Item(intInkaiCnt, SetuzokuIndex.RASA) = "赤"
                            Else
                                .Item(intInkaiCnt, SetuzokuIndex.RASA) = "青"
                            End If
                        ElseIf stBuzaiIDs(1) <> "J" Then
                            If intInkaiCnt = 1 Then
                                .Item(intInkaiCnt, SetuzokuIndex.RASA) = "元"
                            Else
                                .Item(intInkaiCnt, SetuzokuIndex.RASA) = "先"
                            End If

                        End If

                    End With
                    intInkaiCnt = intInkaiCnt + 1

                End If

            Next intCnt

            ' Same branch numbering as Activated; intBtnCnt ends at the row count minus 1 and is
            ' later used for the B check and the preview labels.
            For intRow = 1 To flexSetuzoku.Rows.Count - 1
                If intRow > 1 Then
                    intBtnCnt = intBtnCnt + 1
                    If intBtnCnt > 1 Then
                        flexSetuzoku.Item(intRow, 1) = intBtnCnt
                        If intBtnCnt = 2 Then
                            flexSetuzoku.Item(intRow - 1, 1) = intBtnCnt - 1
                        End If
                    End If
                End If
            Next intRow

            ' Partner data is restored purely by row position from the snapshot; e.g. a part with
            ' 3 old ports replaced by one with 5 keeps links on rows 1 to 3 and leaves rows 4 and
            ' 5 unlinked and without an own port number.
            For intRow = 1 To flexSetuzoku.Rows.Count - 1
                If intRow < flexSetuzokuBak.Rows.Count Then

                    intCol_K = intRow
                    flexSetuzoku.Item(intRow, 3) = flexSetuzokuBak.Item(intCol_K, 3)
                    flexSetuzoku.Item(intRow, 7) = flexSetuzokuBak.Item(intCol_K, 7)
                    flexSetuzoku.Item(intRow, 8) = flexSetuzokuBak.Item(intCol_K, 8)

                    flexSetuzoku.Item(intRow, 10) = flexSetuzokuBak.Item(intCol_K, 10)
                    flexSetuzoku.Item(intRow, 11) = flexSetuzokuBak.Item(intCol_K, 11)

                    flexSetuzoku.Item(intRow, 9) = flexSetuzokuBak.Item(intCol_K, 9)  ' Memo
                    flexSetuzoku.Item(intRow, 6) = flexSetuzokuBak.Item(intCol_K, 6)  ' BuzaiSubNo
                End If
            Next intRow

            ' Checkbox visibility and partner details are set up as in Activated, now for the
            ' rebuilt rows.
            For intRow = 1 To flexSetuzoku.Rows.Count - 1

                intFaceCnt = CIntSafty(flexSetuzoku.Item(intRow, SetuzokuIndex.SubNo))
                If intFaceCnt >= 1 Then
                    flexSetuzoku.SetCellStyle(intRow, 5, "bool")

                    ' Ｂ分岐時の場合
                    If stBuzaiIDs(1) = "B" And intBtnCnt = 3 Then
                        intFaceCnt = CIntSafty(flexSetuzoku.Item(intRow, SetuzokuIndex.SubNo))
                        If intFaceCnt = 2 Then
                            flexSetuzoku.SetCellStyle(intRow, 5, "emp")
                        End If
                    End If
                Else
                    flexSetuzoku.SetCellStyle(intRow, 5, "emp")
                End If

                If flexSetuzoku.Item(intRow, 7) = 0 Or flexSetuzoku.Item(intRow, 7) = 9999 Then
                    flexSetuzoku.SetCellStyle(intRow, 4, "emp")
                Else
                    flexSetuzoku.SetCellStyle(intRow, 4, "bool")

                    For intNCnt = 1 To frmMain.flexPoint.Rows.Count - 1
                        If frmMain.flexPoint.Item(intNCnt, 0) = flexSetuzoku.Item(intRow, 7) And frmMain.flexPoint.Item(intNCnt, 8) = flexSetuzoku.Item(intRow, 6) Then
                            If frmMain.flexPoint.Item(intNCnt, 6) = 999 Then
                                flexSetuzoku.Item(intRow, 3) = "その他"
                            Else
                                flexSetuzoku.Item(intRow, 3) = frmMain.flexPoint.Item(intNCnt, 6)
                            End If

                            flexSetuzoku.Item(intRow, 10) = frmMain.flexPoint.Item(intNCnt, 3)
                            flexSetuzoku.Item(intRow, 11) = frmMain.flexPoint.Item(intNCnt, 4)
                            Exit For

                        End If
                    Next intNCnt

                End If

            Next intRow

            ' The chamber presets must run before drawing so the grid shows the new shape's fixed
            ' unused ports.
            If MstrKigou = "C" Or MstrKigou = "c" Then
                Call CtlSetuzokuChamber()
            End If

            If MstrKigou = "B" Or MstrKigou = "C" Or MstrKigou = "c" Then
                panZukei.Visible = True
                Me.Width = 580
                ' Mode 1 draws from the pending ConPointWork, face counts and fields rather than
                ' from the stored element.
                Call DispImage(1, intBtnCnt)
            Else
                panZukei.Visible = True
                Me.Width = 580
                Call DispImage(1, intBtnCnt)
            End If

            OK_Button.Focus()

        End If


    End Sub

    Private Sub cboNotch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OK_Button.Focus()
    End Sub

    Private Sub cboFloor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OK_Button.Focus()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Closes without writing back, because only OK changes the element, flexBuzai and
        ' flexPoint.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Draws a preview of the selected element into picZukei through a temporary Zukei copy, then
    ''' fills the four face labels; intSW 0 and 20 use the element's stored ports, 1 and 21 use the
    ''' pending ones, and 20 or above also uses the checked colour.
    ''' </summary>
    Private Sub DispImage(ByVal intSW As Short, ByVal intRACnt As Short)
        Dim objMyGraphics As System.Drawing.Graphics
        Dim intHDC As Integer
        Dim intCnt As Short
        Dim intCol As Short
        Dim intRow As Short
        Dim intCol_B As Short
        Dim intCol_K As Short
        Dim intWork As Short
        Dim t As Zukei = Nothing
        Dim tWork As New Zukei
        Dim strPart() As String
        Dim intCntP As Short
        Dim i As Short
        Dim lngWidth As Integer
        Dim lngOffsetX As Integer
        Dim lngOffsetY As Integer
        Dim sngRatio As Single
        Dim strCol() As String
        Dim strColP() As String
        Dim strColBef() As String
        Dim strColAft() As String
        Dim lngW As Short   ' 図面サイズの取得
        Dim lngD As Short   ' 図面サイズの取得
        Dim strWork As String


        ' L_W's ratio and offsets are saved here and restored at the end because the preview
        ' drawing needs its own values while the main view needs the old ones.
        sngRatio = L_W.Ratio
        lngOffsetX = L_W.OffsetX
        lngOffsetY = L_W.OffsetY

        ReDim strPart(-1)
        'ｺﾝﾄﾛｰﾙからグラフィックス オブジェクトを作成します。 
        Dim imgOld As Image = picZukei.Image
        ' A fresh bitmap is made each call and the previous image is disposed only after it has
        ' been replaced, so the picture box never holds a disposed image.
        picZukei.Image = New Bitmap(picZukei.Width, picZukei.Height)
        If imgOld IsNot Nothing Then imgOld.Dispose()
        objMyGraphics = Graphics.FromImage(picZukei.Image)
        'デバイスで使用されるメモリ DC へのハンドルを取得します。 
        intHDC = objMyGraphics.GetHdc().ToInt32

        ' Offsets are zeroed before the element search; the preview values are set just before
        ' drawing.
        L_W.OffsetX = 0
        L_W.OffsetY = 0

        For Each t In mcolZukeis
            If t.blnSelect Then
                Exit For
            End If
        Next t

        ' The copy keeps the type, size and record of the element but gets its own position, an
        ' angle of 270 and a scale of 1, so drawing it leaves the real element untouched.
        tWork = New Zukei
        tWork.intType = t.intType
        tWork.lngValue1 = 20
        tWork.lngValue2 = 20
        tWork.lngValue5 = t.lngValue5
        tWork.lngValue6 = 270
        tWork.sngValue9 = 1

        tWork.strStrings = t.strStrings

        If intSW = 0 Or intSW = 20 Then
            ' Arrays are reference types, so the preview shares the element's port array instead
            ' of copying it.
            tWork.ConPointWork = t.ConPointWork
            tWork.intFaceCnt_D = t.intFaceCnt_D
            tWork.intFaceCnt_L = t.intFaceCnt_L
            tWork.intFaceCnt_R = t.intFaceCnt_R
            tWork.intFaceCnt_U = t.intFaceCnt_U

        ElseIf intSW = 1 Or intSW = 21 Then
            tWork.ConPointWork = ConPointWork
            tWork.intFaceCnt_D = mintFaceCnt_D
            tWork.intFaceCnt_L = mintFaceCnt_L
            tWork.intFaceCnt_R = mintFaceCnt_R
            tWork.intFaceCnt_U = mintFaceCnt_U

            ' In pending mode the record is rebuilt exactly as OK would build it, including
            ' padding a 10-field chamber record to 11 and defaulting shape 0 to 5, so the preview
            ' matches what will be saved.
            intCntP = SplitStringByDelimiter(tWork.strStrings, strPart, ",")
            strPart(7) = mstrHinban
            strPart(2) = MintKikiType
            strPart(1) = MstrKigou
            strPart(3) = mstrHinmei

            If strPart(1) = "C" Or strPart(1) = "c" Then
                If intCntP = 10 Then
                    ReDim Preserve strPart(10)
                    intCntP = 11
                End If
                strWork = mintShapeType
                If CIntSafty(strWork) = 0 Then
                    mintShapeType = 5
                End If
                strPart(10) = mintShapeType
            End If

            tWork.strStrings = ""
            For i = 0 To intCntP - 1
                tWork.strStrings = tWork.strStrings & strPart(i)
                If i = intCntP - 1 Then
                Else
                    tWork.strStrings = tWork.strStrings & ","
                End If
            Next i
        End If

        ' i ends up as the shape code: 5 for a 10-field record, field 10 for chambers with more
        ' fields, and 3 for any B part.
        i = 5
        intCntP = SplitStringByDelimiter(tWork.strStrings, strPart, ",")
        If intCntP = 10 Then
            i = 5
        ElseIf strPart(1) = "C" Or strPart(1) = "c" Then
            i = strPart(10)
        End If


        If strPart(1) = "B" Then
            i = 3
        End If

        If strPart(1) = "C" Or strPart(1) = "c" Then
            ' 外型寸法の取得
            lngW = 0
            ' Chamber outer sizes use the same fixed figures as OK, with shape 80 added to the
            ' 600-width group.
            lngD = 0
            Select Case i
                Case 41
                    lngW = 530
                    lngD = 700
                    tWork.lngValue5 = CDblSafty(lngW) / CDblSafty(frmMain.lblScalePlanning.Text)
                    tWork.lngValue7 = CDblSafty(lngD) / CDblSafty(frmMain.lblScalePlanning.Text)
                Case 42, 43, 44, 45, 46, 47
                    lngW = 750
                    lngD = 750
                    tWork.lngValue5 = CDblSafty(lngW) / CDblSafty(frmMain.lblScalePlanning.Text)
                    tWork.lngValue7 = CDblSafty(lngD) / CDblSafty(frmMain.lblScalePlanning.Text)

                Case 71, 72, 73, 74, 75, 76, 80
                    lngW = 600
                    tWork.lngValue5 = CDblSafty(lngW) / CDblSafty(frmMain.lblScalePlanning.Text)

            End Select
        End If


        ' Shape 41 is fitted by depth and every other shape by width, doubled; the scale is the
        ' picture width divided by that, e.g. width 300 and lngValue5 of 10 gives 300 / 20 = 15.
        If strPart(1) = "C" And i = 4 Then
            lngWidth = tWork.lngValue5 * 2
        ElseIf (strPart(1) = "C" Or strPart(1) = "c") And i = 41 Then
            lngWidth = tWork.lngValue7 * 2
        Else
            lngWidth = tWork.lngValue5 * 2
        End If

        tWork.sngValue9 = picZukei.Width / lngWidth

        tWork.lngValue1 = CInt((tWork.lngValue5 * 2 / 2) * tWork.sngValue9)

        tWork.strColorCodeName = t.strColorCodeName
        ' Modes 20 and 21 come from the colour handler, so the checked radio overrides the stored
        ' colour.
        If intSW >= 20 Then
            For intCnt = 0 To 4
                If optColorCode(intCnt).Checked Then
                    tWork.strColorCodeName = strColorName(intCnt)
                    Exit For
                End If
            Next
        End If

        t = Nothing
        ' Preview drawing settings; they stay in force only until the restore at the end of the
        ' method.
        L_W.Ratio = 0.8
        L_W.OffsetX = -5
        L_W.OffsetY = -5

        ' Centres the symbol horizontally and puts it at the same distance from the top.
        tWork.lngValue1 = picZukei.Width / 2
        tWork.lngValue2 = picZukei.Width / 2


        tWork.Draw(intHDC)

        ' The device context must be released before the Graphics object is disposed; Invalidate
        ' then shows the new bitmap.
        objMyGraphics.ReleaseHdc()
        objMyGraphics.Dispose()
        picZukei.Invalidate()

        intCol = 0
        intRow = 0
        intCol_B = 0
        intCol_K = 0
        intWork = 0

        strCol = {"", "", "", "", "", "", "", "", "", ""}
        strColP = {"", "", "", "", "", "", "", "", "", ""}
        strColBef = {"", "", "", "", "", "", "", "", "", ""}
        strColAft = {"", "", "", "", "", "", "", "", "", ""}

        ' All four labels are cleared first so that layouts which set only some of them leave no
        ' old text behind.
        lbl_U.Text = ""
        lbl_D.Text = ""
        lbl_R.Text = ""
        lbl_L.Text = ""

        ' C分岐接続情報
        If strPart(1) = "C" Or strPart(1) = "c" Then
            ' Labels follow the shape code minus 3; e.g. case 38 is shape 41 and case 2 is shape
            ' 5, which lists seven ports only when more than five branches are counted.
            Select Case i - 3
                Case 4
                    lbl_U.Text = "先6　元　先1"
                    lbl_D.Text = "先4  先3"
                    lbl_L.Text = "先5"
                    lbl_R.Text = "先2"
                Case 2
                    If intRACnt > 5 Then
                        lbl_U.Text = "先7　元　先1"
                        lbl_D.Text = "先6　5　4　3　2"
                    Else
                        lbl_U.Text = "元"
                        lbl_D.Text = "先4　3　2　1"
                    End If
                Case 38
                    lbl_U.Text = "元"
                    lbl_D.Text = "先5　4　3"
                    lbl_L.Text = "先7　6"
                    lbl_R.Text = "先1　2"

                ' Shapes 42 to 44 share one layout; shape 42 adds a seventh port next to "元" and
                ' shape 44 lists only one port on the left.
                Case 39, 40, 41

                    If i = 42 Then
                        lbl_U.Text = "先7 元"
                    Else
                        lbl_U.Text = "元"
                    End If
                    lbl_D.Text = "先4　3"
                    If i = 44 Then lbl_L.Text = "先5" Else lbl_L.Text = "先6　5"
                    lbl_R.Text = "先1　2"

                Case 42, 43, 44
                    If i = 45 Then lbl_U.Text = "元　先7" Else lbl_U.Text = "元"
                    lbl_D.Text = "先3　4"
                    lbl_L.Text = "先1　2"
                    If i = 47 Then lbl_R.Text = "先5" Else lbl_R.Text = "先6　5"

                ' Shapes 71 to 73 and 80 share one layout; shapes 71 and 80 show three ports on
                ' each side, 72 drops one on the right, and 73 drops one on each side.
                Case 68, 69, 70, 77
                    lbl_U.Text = "元"
                    lbl_D.Text = "先4"
                    If i = 71 Or i = 80 Then
                        lbl_L.Text = "先7　6　5"
                        lbl_R.Text = "先1　2　3"
                    ElseIf i = 72 Then
                        lbl_L.Text = "先7　6　5"
                        lbl_R.Text = "先2　3"
                    Else
                        lbl_L.Text = "先6　5"
                        lbl_R.Text = "先2　3"
                    End If

                Case 71, 72, 73
                    lbl_U.Text = "元"
                    lbl_D.Text = "先4"
                    If i = 74 Then
                        lbl_L.Text = "先1　2　3"
                        lbl_R.Text = "先7　6　5"
                    ElseIf i = 75 Then
                        lbl_L.Text = "先2　3"
                        lbl_R.Text = "先7　6　5"
                    Else
                        lbl_L.Text = "先2　3"
                        lbl_R.Text = "先6　5"
                    End If

                Case 0
                    lbl_U.Text = "元"
                    lbl_D.Text = ""
                    lbl_L.Text = "先2"
                    lbl_R.Text = "先1"

                Case Else
                    lbl_U.Text = "元"
                    lbl_D.Text = "先5　4　3　2"
                    lbl_L.Text = "先6"
                    lbl_R.Text = "先1"

            End Select

        ElseIf strPart(1) = "K" Then
            ' K parts show only the "赤" and "青" labels.
            lbl_U.Text = "赤"
            lbl_D.Text = "青"
        Else

            lbl_U.Text = "元"
            For intCnt = 1 To intRACnt
                lbl_D.Text = intCnt & " " & lbl_D.Text

            Next intCnt
            lbl_D.Text = "先　" & lbl_D.Text


        End If


        tWork = Nothing

        ' Restores the values saved at the start so the main drawing is not affected by the
        ' preview.
        L_W.Ratio = sngRatio
        L_W.OffsetX = lngOffsetX
        L_W.OffsetY = lngOffsetY

    End Sub
    ''' <summary>
    ''' One handler serves all five colour radios and only redraws the preview; it does nothing
    ''' while Me.Tag is non-empty, i.e. before Activated has finished setup.
    ''' </summary>
    Private Sub optColorCode_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optColorCode_2.CheckedChanged, optColorCode_1.CheckedChanged, optColorCode_0.CheckedChanged, optColorCode_4.CheckedChanged, optColorCode_3.CheckedChanged
        Dim intRow As Short = 0
        Dim intRowFC As Short = 0

        If Me.Tag <> "" Then Exit Sub

        ' intRowFC ends as the row count minus 1, matching the branch count the preview labels
        ' expect.
        For intRow = 1 To flexSetuzoku.Rows.Count - 1
            If intRow > 1 Then
                intRowFC = intRowFC + 1
            End If
        Next intRow

        ' ｼﾝﾎﾞﾙの色は変わる可能性があるので、再表示
        If mstrHinban <> lblHinban.Tag Then
            ' Mode 21 draws the pending part with the chosen colour, and mode 20 draws the stored
            ' one with it.
            Call DispImage(21, intRowFC)
        Else
            Call DispImage(20, intRowFC)
        End If

    End Sub
    ''' <summary>
    ''' Decides from the part's flag whether zeta values are entered by hand and shows or hides the
    ''' four zeta controls to match.
    ''' </summary>
    Private Sub chkZetaHand(ByVal strHinban As String)

        Dim intKikiFlg As Integer

        intKikiFlg = GetKikiFlg_N(strHinban)


        ' Hand entry applies to flags 143400, 130900 and 151000 and to 140390 through 140399;
        ' every other flag turns it off.
        Select Case intKikiFlg
            Case 143400, 130900
                mintZetaHand = 1
            Case 151000
                mintZetaHand = 1
            Case 140390 To 140399
                mintZetaHand = 1
            Case Else
                mintZetaHand = 0
        End Select


        If mintZetaHand = 1 Then
            lblZetaSA.Visible = True
            txtZetaSA.Visible = True
            lblZetaRA.Visible = True
            txtZetaRA.Visible = True
        Else
            lblZetaSA.Visible = False
            txtZetaSA.Visible = False
            lblZetaRA.Visible = False
            txtZetaRA.Visible = False
        End If


    End Sub


    ''' <summary>
    ''' Accepts only digits, backspace and one dot, and the dot only after at least one digit; e.g.
    ''' "1.5" can be typed, but a leading dot or a second dot is rejected.
    ''' </summary>
    Private Sub txtZeta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtZetaSA.KeyPress, txtZetaRA.KeyPress
        If e.KeyChar = "." Then
            If sender.Text.IndexOf(".") >= 0 Or sender.Text.Length = 0 Then e.Handled = True
        ElseIf (e.KeyChar < "0" OrElse e.KeyChar > "9") AndAlso e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the stored SA (intSA not 0) or RA (intSA 0) zeta from this element's flexBuzai row;
    ''' 99 is returned when hand entry is off, the row is missing or the stored value is 0.
    ''' </summary>
    Private Function GetZeta(ByVal strHinban As String, ByVal intSA As Short, ByVal intBuzaiID As Short) As Single
        Dim sntWork As Single = 0
        Dim t As Zukei = Nothing
        Dim strPart() As String
        Dim intRow As Short
        Dim sntRA As Single
        Dim sntSA As Single

        ReDim strPart(-1)

        intRow = 0
        sntRA = 0
        sntSA = 0

        Select Case mintZetaHand
            Case 1
                ' Searches flexBuzai column 2, starting at row 1, for the element ID; -1 means no
                ' row was found.
                intRow = frmMain.flexBuzai.FindRow(intBuzaiID, 1, 2, False, True, False)
                If intRow <> -1 Then
                    With frmMain.flexBuzai
                        sntRA = CSngSafty(.Item(intRow, BuzaiIndex.zetaRA))
                        sntSA = CSngSafty(.Item(intRow, BuzaiIndex.zetaSA))
                    End With
                End If

                If intSA = 0 Then
                    sntWork = sntRA
                Else
                    sntWork = sntSA
                End If
                If sntWork <> 0 Then
                    Return sntWork
                End If

        End Select

        If sntWork = 0 Then
            sntWork = 99
        End If

        Return sntWork

    End Function

    ''' <summary>
    ''' For chamber shapes 42 to 47 and 71 to 76, presets which ports are unused, hides the unused
    ''' column and hides the rows of those ports; any other shape gets the column and all rows shown
    ''' again.
    ''' </summary>
    Private Sub CtlSetuzokuChamber()
        Dim intCnt As Short = 0

        Select Case mintShapeType
            Case 42, 43, 44, 45, 46, 47
            Case 71, 72, 73, 74, 75, 76
            Case Else
                ' Width 45 and the header row height restore what this method may have hidden for
                ' a previous shape.
                If flexSetuzoku.Cols(5).WidthDisplay = 0 Then flexSetuzoku.Cols(5).WidthDisplay = 45
                For intCnt = 1 To flexSetuzoku.Rows.Count - 1
                    If flexSetuzoku.Rows(intCnt).HeightDisplay = 0 Then flexSetuzoku.Rows(intCnt).HeightDisplay = flexSetuzoku.Rows(0).HeightDisplay
                Next intCnt
                Exit Sub
        End Select

        ' The presets address fixed grid rows 2, 7 and 8, so these shapes are expected to have at
        ' least eight port rows; shapes 42, 45 and 74 clear every preset on rows 2 to 8 instead.
        Select Case mintShapeType
            Case 43, 46
                intCnt = 8
                flexSetuzoku.Item(intCnt, 5) = True
            Case 44, 47
                intCnt = 7
                flexSetuzoku.Item(intCnt, 5) = True
                intCnt = 8
                flexSetuzoku.Item(intCnt, 5) = True
            Case 72, 75
                intCnt = 2
                flexSetuzoku.Item(intCnt, 5) = True
            Case 73, 76
                intCnt = 2
                flexSetuzoku.Item(intCnt, 5) = True
                intCnt = 8
                flexSetuzoku.Item(intCnt, 5) = True
            Case 42, 45, 74
                For intCnt = 2 To 8
                    If flexSetuzoku.Item(intCnt, 5) = True Then flexSetuzoku.Item(intCnt, 5) = False
                Next intCnt
        End Select

        ' With the column hidden, the user cannot change these presets, and OK saves them as they
        ' are; row 1 is never hidden.
        flexSetuzoku.Cols(5).WidthDisplay = 0
        For intCnt = 2 To flexSetuzoku.Rows.Count - 1
            If flexSetuzoku.Item(intCnt, 5) = True Then
                flexSetuzoku.Rows(intCnt).HeightDisplay = 0
            End If
        Next intCnt

    End Sub


    ''' <summary>
    ''' Applies only to parts whose flag is 150204: it builds a used/unused map of ports 2 to 8 and
    ''' asks chkChamber80ConectPat whether that combination is allowed, returning False after a
    ''' message when it is not.
    ''' </summary>
    Public Function chkChamber80ConectB() As Boolean


        Dim intCnt As Short = 0
        Dim nSubNo As Integer = 0
        Dim intUmu(7) As Short

        Dim sntA As Single
        Dim zurenzu As Boolean = False

        Dim strHinban As String
        Dim remessage As String

        Dim u As Short
        Dim rownum As Short

        strHinban = mstrHinban

        nSubNo = GetKikiFlg_N(strHinban)

        If nSubNo = 150204 Then

            For intCnt = 0 To 7
                intUmu(intCnt) = 0
            Next intCnt

            rownum = 0
            For rownum = 1 To flexSetuzoku.Rows.Count - 1

                ' Port 1 is left out; for ports 2 to 8 a box that is not ticked marks index port
                ' number minus 1, e.g. used ports 2, 3 and 5 give 0,1,1,0,1,0,0,0.
                u = CIntSafty(flexSetuzoku.Item(rownum, SetuzokuIndex.BuzaiSubNo))

                Select Case u
                    Case 1
                    Case 2 To 8

                        If flexSetuzoku.Item(rownum, 5) = True Then
                        Else
                            intUmu(flexSetuzoku.Item(rownum, 6) - 1) = 1
                        End If

                End Select

            Next rownum
            ' The pattern check gets the part number, the map and sntA; only its Boolean result is
            ' used here.
            zurenzu = chkChamber80ConectPat(strHinban, intUmu, sntA)
            If zurenzu = False Then

                remessage = "分岐チャンバー" & "(" & strHinban & ")の接続が間違っています。" & vbCrLf &
                                                       "接続可能箇所を確認してください。"
                MsgBox(remessage, MsgBoxStyle.Information, "「未使用」チェック")
                Return False

            End If
        End If

        ' Parts with any other flag always pass.
        Return True


    End Function


End Class
