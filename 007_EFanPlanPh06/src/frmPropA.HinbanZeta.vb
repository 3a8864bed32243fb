' Finds the zeta value for the connection item chosen on this form and shows it in txtZeta when
' mintZetaHand is 1, or in lblP otherwise. GetZeta is the shared lookup. In hand-entry mode it
' first tries the item's row in frmMain.flexBuzai, then it queries the master tables through the
' shared gcmdMst command and gdbRDMst reader. cmdHinban_Click runs frmHinSelect and copies its
' choices into the form's fields before disposing it, then rebuilds the elbow, ring-plate, non-use
' and placement controls and calls GetZeta. cboInOut_SelectedIndexChanged repeats the lookup when
' the supply/exhaust choice changes. All these paths take the current item as the first mcolZukeis
' entry whose blnSelect is True and read its comma-separated strStrings.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Public Class frmPropA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the zeta for strHinban. intSA = 0 selects the exhaust column (zetaRA or zetaEA) and
    ''' any other value selects the supply column (zetaSA or zetaOA). Returns 0 when no source
    ''' yields a value. strHinban is ByVal, so swapping in a part number from MstHin0New below does
    ''' not reach the caller.
    ''' </summary>
    Private Function GetZeta(ByVal strHinban As String, ByVal intSA As Short) As Single
        Dim zeta As Single
        Dim Strings() As String
        Dim objZukei As Zukei

        Dim intFilterYN, intVolumeYN, intElbowYN As Short
        Dim intTotalSA As Short
        Dim sngZetaRA, sngZetaSA As Single
        Dim intPos As Short
        Dim intRows As Short
        Dim strTemp As String

        ' Starts from an empty array so Strings is not Nothing before SplitStringByDelimiter fills
        ' it.
        ReDim Strings(-1)

        zeta = 0
        intFilterYN = 0
        intVolumeYN = 0
        intElbowYN = 0

        intTotalSA = 0
        sngZetaRA = 0.0#
        sngZetaSA = 0.0#
        intPos = 0

        ' In hand-entry mode the value stored for this item in frmMain.flexBuzai wins. A stored 0
        ' counts as no value and falls through to the table lookup below.
        If mintZetaHand = 1 Then

            For Each objZukei In mcolZukeis
                If objZukei.blnSelect = True Then Exit For '接続物が選択されている場合
            Next objZukei
            intRows = SplitStringByDelimiter(objZukei.strStrings, Strings, ",")
            intPos = CShort(Strings(6))
            ' Field 6 of strStrings is the position number searched for in flexBuzai. A result of
            ' -1 means no row was found, which leaves both values at 0.
            intTotalSA = frmMain.flexBuzai.FindRow(CStr(intPos), 1, 2, False, True, False)
            If intTotalSA <> -1 Then
                With frmMain.flexBuzai
                    sngZetaRA = CSngSafty(.Item(CShort(intTotalSA), BuzaiIndex.zetaRA))
                    sngZetaSA = CSngSafty(.Item(CShort(intTotalSA), BuzaiIndex.zetaSA))
                End With
            End If

            If intSA = 0 Then
                zeta = sngZetaRA
            Else
                zeta = sngZetaSA
            End If
            If zeta <> 0 Then
                GetZeta = zeta
                Exit Function
            End If
        End If

        ' Mode 0 reads the grille table tbl_grille_V. Any other mode reads the hood table tbl_hood
        ' in the Else branch.
        If mintSyuruiMode = 0 Then

            For Each objZukei In mcolZukeis
                If objZukei.blnSelect = True Then Exit For '接続物が選択されている場合
            Next objZukei
            intRows = SplitStringByDelimiter(objZukei.strStrings, Strings, ",")
            ' A record with exactly 10 fields has no index 10. Appending an empty trailing field
            ' makes Strings(10) exist as blank, so the checks below can read it, and the extended
            ' string is written back to the item.
            If intRows = 10 Then
                objZukei.strStrings = objZukei.strStrings & ","
                intRows = SplitStringByDelimiter(objZukei.strStrings, Strings, ",")
            End If
            If intRows > 1 Then
                If Trim(Strings(10)) <> "" Then
                    ' Field 10 packs three one-character flags read by byte position. For example
                    ' "101" gives filter 1, volume 0 and elbow 1.
                    intFilterYN = CIntSafty(AnsiLeftB(Strings(10), 1))
                    intVolumeYN = CIntSafty(AnsiMidB(Strings(10), 2, 1))
                    intElbowYN = CIntSafty(AnsiRightB(Strings(10), 1))
                End If
            End If


            GetZeta = 0.0#
            '系統連結パラメータ■-111231
            If Trim(Strings(10)) = "" Then
                '2012/01/07追加
                gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_GR,zetaRA,zetaSA"
            Else
                '2012/01/07追加↓
                gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' AND Filter_Flg=" & intFilterYN & " AND Volume_Flg=" & intVolumeYN & " AND Elbow_Flg=" & intElbowYN & " Order by duct,Hinban_GR,zetaRA,zetaSA"
                '2012/01/07追加↑
            End If
            ' Each query uses only the first row (Exit Do), so the ORDER BY on duct, Hinban_GR,
            ' zetaRA, zetaSA decides which row that is. Single quotes in the part number are
            ' doubled to keep them inside the SQL literal.
            gdbRDMst = gcmdMst.ExecuteReader
            Do While gdbRDMst.Read
                If intSA = 0 Then
                    zeta = gdbRDMst.Item("zetaRA")
                Else
                    zeta = gdbRDMst.Item("zetaSA")
                End If
                Exit Do
            Loop
            ' The shared reader is closed after every query, before gcmdMst is reused for the next
            ' one.
            gdbRDMst.Close()
            ' This fallback chain runs only when the flags were present and the exact match gave
            ' 0. Step 1 keeps only Volume_Flg. Step 2 maps the part number through MstHin0New
            ' (MainPN to Hinban) and retries with Volume_Flg. Step 3 retries on the part number
            ' alone. Each step runs only while zeta is still 0, so a row that stores 0 also moves
            ' on to the next step.
            If Trim(Strings(10)) <> "" And zeta = 0.0# Then
                '2012/01/07追加↓
                gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' AND Volume_Flg=" & intVolumeYN & " Order by duct,Hinban_GR,zetaRA,zetaSA"
                gdbRDMst = gcmdMst.ExecuteReader
                Do While gdbRDMst.Read
                    If intSA = 0 Then
                        zeta = gdbRDMst.Item("zetaRA")
                    Else
                        zeta = gdbRDMst.Item("zetaSA")
                    End If
                    Exit Do
                Loop
                gdbRDMst.Close()
                '2012/01/07追加↑  Volumeの検索が含まれていなければ検索
                If zeta = 0.0# Then
                    ' The original number is kept for the MainPN query. If MstHin0New has no row,
                    ' strHinban stays unchanged and the retry repeats the step 1 query.
                    strTemp = strHinban
                    gcmdMst.CommandText = "select * from MstHin0New WHERE MainPN='" & Replace(strTemp, "'", "''") & "' Order by MainPN"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        strHinban = gdbRDMst.Item("Hinban").ToString
                        Exit Do
                    Loop
                    gdbRDMst.Close()

                    gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' AND Volume_Flg=" & intVolumeYN & " Order by duct,Hinban_GR,zetaRA,zetaSA"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        If intSA = 0 Then
                            zeta = gdbRDMst.Item("zetaRA")
                        Else
                            zeta = gdbRDMst.Item("zetaSA")
                        End If
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If
                '2011 / 12 / 08   ダクト1本の場合は、Volume考慮した検索は行わないようになっていたため、追加。ここから
                If zeta = 0.0# Then
                    ' This query uses strHinban as possibly replaced from MstHin0New just above.
                    gcmdMst.CommandText = "select * from tbl_grille_V WHERE Hinban_GR='" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_GR,zetaRA,zetaSA"
                    gdbRDMst = gcmdMst.ExecuteReader
                    Do While gdbRDMst.Read
                        If intSA = 0 Then
                            zeta = gdbRDMst.Item("zetaRA")
                        Else
                            zeta = gdbRDMst.Item("zetaSA")
                        End If
                        Exit Do
                    Loop
                    gdbRDMst.Close()
                End If
                '2011 / 12 / 08   ダクト1本の場合は、Volume考慮した検索は行わないようになっていたため、追加。ここまで
            End If
            GetZeta = zeta
        Else
            '***0円ダクト修正
            gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H='" & Replace(strHinban, "'", "''") & "' Order by duct,Hinban_H"
            ' Hood lookup: intSA = 0 reads zetaEA and anything else reads zetaOA. The first row by
            ' duct order is used, and 0 is returned when none matches.
            gdbRDMst = gcmdMst.ExecuteReader
            Do While gdbRDMst.Read
                If intSA = 0 Then
                    zeta = gdbRDMst.Item("zetaEA")
                Else
                    zeta = gdbRDMst.Item("zetaOA")
                End If
                Exit Do
            Loop
            gdbRDMst.Close()
            GetZeta = zeta
            Exit Function
        End If

    End Function

    ''' <summary>
    ''' Looks up the zeta again when the supply/exhaust choice changes, but only while Me.Tag is
    ''' empty.
    ''' </summary>
    Private Sub cboInOut_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboInOut.SelectedIndexChanged


        Dim intSA As Short = 0
        Dim Zeta As Single
        Dim strHinban As String = ""
        Dim strMsgCap As String
        Zeta = 0.0#


        If Me.Tag = "" Then


            '選択中の機器の品番と風量を取得する
            strHinban = mstrHinban

            ' The text "排気" maps to intSA = 0 (the exhaust columns); every other text maps to 1.
            If cboInOut.Text = "排気" Then
                intSA = 0
            Else
                intSA = 1
            End If

            Zeta = GetZeta(strHinban, intSA)

            ' A value of 999 marks an item that cannot be used in this direction. GetZeta passes
            ' stored values through unchanged, so this marker comes from the grid or table data.
            ' On 999 the user is told, and the combo is switched to the other direction.
            If Zeta <> 999 Then
                If mintZetaHand = 1 Then
                    txtZeta.Text = CStr(Zeta)
                Else
                    lblP.Text = CStr(Zeta)
                End If
            Else
                strMsgCap = "「" & strHinban & "」は"
                If intSA = 0 Then
                    strMsgCap = strMsgCap & "　排気 "
                Else
                    strMsgCap = strMsgCap & "　給気 "
                End If
                strMsgCap = strMsgCap & "として使用できません。"
                MsgBox(strMsgCap, MsgBoxStyle.Information, "給排切替")

                If intSA = 0 Then
                    ' Setting Text to the other item can raise this event again, which repeats the
                    ' lookup for the opposite direction.
                    cboInOut.Text = "給気"
                Else
                    cboInOut.Text = "排気"
                End If

            End If


            '2014/4/7↓ 給排気の選択でOK_Buttonをフォーカス
            OK_Button.Focus()
            '2014/4/7↑

        End If

    End Sub

    ''' <summary>
    ''' Opens frmHinSelect to pick a new item. Unless the dialog is cancelled, it applies the choice
    ''' to this form: label, direction, elbow list, ring plate, zeta, non-use flag and placement
    ''' options.
    ''' </summary>
    Private Sub cmdHinban_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdHinban.Click


        Dim idx As Short = 0
        Dim i As Short
        Dim j As Single
        Dim strMainPN As String
        Dim Strings(-1) As String
        Dim objZukei As Zukei = Nothing
        Dim intInOut As Short
        Dim strTemp As String
        Dim intDsize As Short = 0
        Dim intDsize_W As Short
        Dim intDsize_H As Short
        Dim intResult As Short
        Dim strHinban As String

        '11/04/15追加
        Dim strLouver As String

        ' The previous part number is kept so that the ring-plate flag is reloaded only when the
        ' item actually changes.
        strMainPN = mstrHinban
        intDsize_W = 0
        intDsize_H = 0

        Dim intRows As Short
        Dim u As Short
        Dim Setti As Short
        Dim HandOpen As Short
        Dim Kabegumi As Short
        Dim shape_syurui As Short
        Dim str_RingPlate As String

        '選択されている接続物を機器種別によりフィルタリングして、一覧に表示
        For Each objZukei In mcolZukeis
            If objZukei.blnSelect = True Then Exit For '接続物が選択されている場合
        Next objZukei
        ' Field 4 is the item's symbol name. The numbered variants and VentBox are folded into
        ' AirIn or AirOut before column 7 of frmMain.flexSymbol is searched.
        intRows = SplitStringByDelimiter(objZukei.strStrings, Strings, ",")
        If intRows > 1 Then

            strTemp = Strings(4)

            '↓2014/7/24 コード推奨
            Select Case True
                Case strTemp = "AirIn", strTemp = "AirIn2", strTemp = "AirIn3", strTemp = "VentBox"
                    strTemp = "AirIn"

                Case strTemp = "AirOut", strTemp = "AirOut2", strTemp = "AirOut3"
                    strTemp = "AirOut"

            End Select
            '↑2014/7/24

            For i = 1 To frmMain.flexSymbol.Rows.Count - 1
                ' The search starts at row 1. The first matching row becomes the current row, and
                ' the current row stays as it was when nothing matches.
                If frmMain.flexSymbol.Item(i, 7) = strTemp Then
                    frmMain.flexSymbol.Row = i
                    Exit For
                End If
            Next i

        End If

        '給排気判断
        If cboInOut.Text = "排気" Then
            intInOut = 0
        Else
            intInOut = 1
        End If

        ' A result of 2 (Cancel) disposes the dialog and leaves the form unchanged.
        intResult = frmHinSelect.ShowDialog()

        If intResult = 2 Then
            frmHinSelect.Dispose()
            Exit Sub
        End If

        ' All values are copied out of frmHinSelect from here down to the grille option, before
        ' the dialog is disposed.
        MintKikiType = frmHinSelect.MintKikiType
        MintDsize = frmHinSelect.MintDsize
        MstrKigou = frmHinSelect.MstrKigou

        MintDsize_W = frmHinSelect.MintDsize_W
        MintDsize_H = frmHinSelect.MintDsize_H

        strHinban = frmHinSelect.MstrHinban
        lblSetuzoku(idx).Text = strHinban
        mstrHinban = strHinban
        chkZetaHand(mstrHinban)

        SetLouverDisp()

        ' Kigou A, E and a force supply, G forces exhaust and locks the combo, and any other kigou
        ' defaults to exhaust. Changing Text here can raise cboInOut_SelectedIndexChanged.
        Select Case MstrKigou
            Case "A", "E", "a"
                cboInOut.Text = "給気"
            Case "G"
                cboInOut.Text = "排気"
                cboInOut.Enabled = False
            Case Else
                cboInOut.Text = "排気"
        End Select

        lblSetuzoku(idx).Text = lblSetuzoku(idx).Text & vbCrLf & _
            "    " & cboInOut.Text & _
            "  " & CStr(frmHinSelect.MintDsize) & "φ"

        intDsize_W = CIntSafty(frmHinSelect.MintDsize_W)
        intDsize_H = CIntSafty(frmHinSelect.MintDsize_H)

        ' Width and height are appended only for items with a positive width.
        If intDsize_W > 0 Then
            lblSetuzoku(idx).Text = lblSetuzoku(idx).Text & vbCrLf & _
                "　　　　　　(横：" & CStr(intDsize_W) & _
                " X 縦：" & CStr(intDsize_H) & ")"

        End If

        intDsize = frmHinSelect.MintDsize

        strLouver = frmHinSelect.MstrSymbol


        ' The label gets a shape suffix chosen by symbol. The 1 series is round, the 2 series is
        ' square unless MintKikiType is 4, and the 3 series is rectangular unless MintKikiType is
        ' 5.
        If strLouver = "AirIn" Or strLouver = "AirOut" Then
            lblSetuzoku(idx).Text = lblSetuzoku(idx).Text & "　（丸）"
        ElseIf strLouver = "AirIn2" Or strLouver = "AirOut2" Then
            If MintKikiType = 4 Then
                lblSetuzoku(idx).Text = lblSetuzoku(idx).Text & "　（換気BOX）"
            Else
                lblSetuzoku(idx).Text = lblSetuzoku(idx).Text & "　（角）"
            End If
        ElseIf strLouver = "AirIn3" Or strLouver = "AirOut3" Then
            If MintKikiType = 5 Then
                lblSetuzoku(idx).Text = lblSetuzoku(idx).Text & "　（ﾗｲﾝ形）"
            Else
                lblSetuzoku(idx).Text = lblSetuzoku(idx).Text & "　（長方形）"
            End If
        End If

        ' The grille option is taken only for kigou A, H, G and a; any other kigou keeps the
        ' previous mstrGrillOpt.
        Select Case MstrKigou
            Case "A", "H", "G", "a"
                mstrGrillOpt = frmHinSelect.MstrGrillOpt
        End Select
        frmHinSelect.Dispose()


        If mintSyuruiMode = 0 Then

            '200905追加
            Dim temp As String
            ' The current elbow text is saved before setElbowList refills cboElbow for the new
            ' part and diameter. It is then reselected if the new list still holds it; otherwise
            ' the list's own selection stands.
            temp = cboElbow.Text

            Dim r As Short
            r = 0
            Call setElbowList(mstrHinban, intDsize)

            If Trim(temp) <> "" Then

                For r = 0 To cboElbow.Items.Count - 1
                    If cboElbow.Items.Item(r) = temp Then
                        cboElbow.SelectedIndex = r
                        Exit For
                    End If
                Next r
            End If
            '200912追加

        End If

        If mintSyuruiMode = 0 Then

            chkRingPlate.Visible = True

            'チェックボックス使用不可
            str_RingPlate = ""
            str_RingPlate = GetRingPlate(mstrHinban)

            If Trim(str_RingPlate) <> "" Then 'RingPlateがあれば
                chkRingPlate.Enabled = True
                ' u turns the 0-based floor index into the 1-based index of frmMain.mintRing_Chk,
                ' so the first floor reads mintRing_Chk(1). The stored flag is copied only when
                ' the part number changed, so picking the same item again keeps the user's tick.
                u = cboFloor.SelectedIndex + 1
                '変更時（strMainPNが変わる時）、frmMainのチェックフラグをセット
                If strMainPN <> mstrHinban Then
                    If frmMain.mintRing_Chk(u) = 1 Then
                        chkRingPlate.Checked = True
                    Else
                        chkRingPlate.Checked = False
                    End If
                End If
            Else
                chkRingPlate.Enabled = False
                chkRingPlate.Checked = False
            End If
        Else
            ' Outside mode 0 the ring-plate option is hidden.
            chkRingPlate.Visible = False
        End If

        '風量取得
        strHinban = mstrHinban

        '給排気判断
        If cboInOut.Text = "排気" Then
            intInOut = 0
        Else
            intInOut = 1
        End If

        ' The direction was read again just above because the kigou switch may have changed
        ' cboInOut since the first read. A zeta of 999 leaves the display unchanged.
        j = GetZeta(strHinban, intInOut)

        If j <> 999 Then
            If mintZetaHand = 1 Then
                txtZeta.Text = CStr(j)
            Else
                lblP.Text = CStr(j)
            End If

        End If


        If mintSyuruiMode = 0 Then

            ' In mode 0, any elbow other than "なし" adds its own zeta for the same direction and
            ' overwrites the value shown just above. For example, an item at 1.5 plus an elbow at
            ' 0.3 shows 1.8.
            If cboElbow.Text <> "なし" And j <> 999 Then
                '系統連結の場合、エルボの圧損を加算
                Dim sngE_Zeta As Single
                sngE_Zeta = getElbowZeta(cboElbow.Text, intInOut)
                If mintZetaHand = 1 Then
                    txtZeta.Text = CStr(j + sngE_Zeta) 'エルボ圧損
                Else
                    lblP.Text = CStr(j + sngE_Zeta) 'エルボ圧損
                End If
            End If

        End If


        ''///2009/05/30追加
        chkNonUse.Visible = True


        ' The non-use box is ticked when either mAiteID entry equals 9999.
        If mAiteID(0) = 9999 Or mAiteID(1) = 9999 Then
            chkNonUse.Checked = True
        Else
            chkNonUse.Checked = False
        End If


        If mintSyuruiMode = 0 Then

            shape_syurui = 0
            Setti = 0
            HandOpen = 0
            Kabegumi = 0
            ' getShape is passed Setti, HandOpen and Kabegumi, and their values afterwards decide
            ' whether cboSetti stays editable. Kinds 1, 2 and 4 need Kabegumi = 1 plus Setti or
            ' HandOpen = 1, kind 3 needs only Setti or HandOpen, and kind 5 needs both conditions.
            shape_syurui = getShape(mstrHinban, Setti, HandOpen, Kabegumi)
            Select Case shape_syurui
                Case 1, 2, 4

                    If Kabegumi = 1 Then

                        cboSetti.Enabled = True

                        If Setti = 1 Or HandOpen = 1 Then
                            'そのまま
                        Else
                            cboSetti.Enabled = False
                            cboSetti.SelectedIndex = 1
                            mintSetti = 1
                        End If
                    Else
                        cboSetti.Enabled = False
                    End If
                Case 3

                    If Setti = 1 Or HandOpen = 1 Then
                        cboSetti.Enabled = True
                    Else
                        cboSetti.Enabled = False
                    End If
                Case 5    'その他（製缶ファン） 製缶側板の計算をし、設置方法は、"片"にに強制するように変更

                    '11/02/08 設置・置き方の選択、変更可能とする
                    '11/04/05 指示により上記変更し直し
                    If (Setti = 1 Or HandOpen = 1) And Kabegumi = 1 Then
                        cboSetti.Enabled = True
                    Else
                        cboSetti.Enabled = False
                        If Kabegumi = 1 Then
                            cboSetti.SelectedIndex = 1
                            mintSetti = 1
                        Else
                            cboSetti.SelectedIndex = 0
                            mintSetti = 0
                        End If
                    End If

            End Select

            ' A locked combo gets a fixed choice. Kinds 1, 2 and 4 get index 0 and leave mintSetti
            ' as it was, or index 1 with mintSetti = 1 when neither Setti nor HandOpen is 1. Kind
            ' 3 gets index 1. Kind 5 gets index 1 with Kabegumi and index 0 without it, with
            ' mintSetti set to match.
            If cboSetti.Enabled = False Then
                Select Case shape_syurui
                    Case 1, 2, 4
                        cboSetti.SelectedIndex = 0 '把手
                        If Setti = 1 Or HandOpen = 1 Then
                        Else
                            cboSetti.SelectedIndex = 1
                            mintSetti = 1
                        End If
                    Case 3
                        cboSetti.SelectedIndex = 1 '置き
                        mintSetti = 1
                        If Kabegumi = 1 Then

                            If Setti = 1 Or HandOpen = 1 Then
                                mintSetti = 0
                                cboSetti.SelectedIndex = 0
                            Else
                                mintSetti = 1
                            End If
                        End If

                    Case 5

                        If Kabegumi = 1 Then
                            cboSetti.SelectedIndex = 1 '壁組み片
                            mintSetti = 1
                        Else
                            cboSetti.SelectedIndex = 0 '壁組み両
                            mintSetti = 0
                        End If

                End Select
            End If

            ' Without Kabegumi, chkBunriKabe is cleared and locked.
            If Kabegumi = 0 Then
                chkBunriKabe.Checked = False
                chkBunriKabe.Enabled = False
            End If

            ''2014/4/7↓ NONEならば機器変更を行わない
            If CObj(Me.Tag) = "" Then
                ' SetGrilleDposINI runs only when Me.Tag is empty, the same guard the direction
                ' handler uses.
                SetGrilleDposINI()
            End If

        End If


        '2014/4/7↓ 機器名選択時にOK_Buttonをフォーカス
        OK_Button.Focus()
        '2014/4/7↑

    End Sub

    ''**********************************************************************************
    '   処理概要　キャンセルボタン選択時の処理
    '**********************************************************************************
    Private Sub Cancel_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
End Class
