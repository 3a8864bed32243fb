' Handles the notch column of the duct grid flexDuctC, recalculates duct lengths in flexBuzai, and
' filters the rows of flexSystem2 for this main form. Before a notch cell is edited, the line
' number stored in that row selects a flexSystem2 row, whose columns 20 and 21 give the notch kind
' and current notch. The speed combo boxes are filled from these values and then copied into
' column 6's dropdown list. After the duct length dialog closes, DuctLen_2 matches each "R" parts
' row to a shape in mcolZukeis by code, measures it through frmPropDuct.GetDuct at that drawing's
' scale, and writes length and curve into columns 17 and 18. The menu mode buttons decide which
' flexSystem2 rows stay visible.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region 'Declarations Region

#Region "Methods"

    ''' <summary>
    ''' Allows editing only in column 6 of data rows. The edit is cancelled when the cell is blank,
    ''' when the linked flexSystem2 row has notch kind 0, or when an IsGyoumu12 product's row is
    ''' flagged 1 in column 34. Otherwise column 6's ComboList is prepared before the editor opens.
    ''' </summary>
    Private Sub flexDuctC_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexDuctC.BeforeEdit
        Dim strNotchPat As String = ""
        Dim sRNo, r1, intUnitType, intJioukenNotch, intGetNotch, intGetNotch1 As Short
        Dim strHinban As String = ""
        Dim intGyoumu As Integer
        Dim strAns As String

        sRNo = 0
        intJioukenNotch = 0
        strHinban = ""
        intGetNotch1 = 0
        r1 = 0
        intUnitType = 0
        intGetNotch = 0

        ' Rows 0 and 1 are header rows and are never editable.
        Select Case (e.Row)
            Case 0, 1
                e.Cancel = True
                Exit Sub
        End Select

        ' Editing is switched off first, so any exit below leaves the grid locked; only a
        ' non-blank column 6 turns it back on.
        flexDuctC.AllowEditing = False

        Select Case e.Col
            Case 6

                If Trim(sender(e.Row, e.Col)) = "" Then
                    e.Cancel = True
                    Exit Sub
                Else
                    flexDuctC.AllowEditing = True
                End If

                intGetNotch = e.Row
                ' The line number stored in this row is a flexSystem2 row index. Column 20 of that
                ' row gives the notch kind and column 21 the 1-based current notch.
                r1 = sender(intGetNotch, basSetDuctA.DuctCIndex.LineNo)
                intJioukenNotch = flexSystem2(r1, 20)
                intGetNotch1 = flexSystem2(r1, 21)

                strHinban = Trim(sender(e.Row, basSetDuctA.DuctCIndex.Hinban))
                mstrBeforeNotchC = flexDuctC.GetData(e.Row, e.Col)

                If intJioukenNotch = 0 Then
                    e.Cancel = True : Exit Sub
                End If

                intGyoumu = basSetData.GetKikiFlg_N(strHinban)
                If basKikiFlg_N.IsGyoumu12(intGyoumu) = 1 Then

                    sRNo = CIntSafty(sender(e.Row, basSetDuctA.DuctCIndex.LineNo))

                    ' The last flexSystem2 row skips the column 34 check. Any other row flagged 1
                    ' there blocks the change with a message sending the user back to the planning
                    ' screen.
                    If sRNo = flexSystem2.Rows.Count - 1 Then
                    ElseIf flexSystem2(sRNo, 34) = 1 Then
                        strAns = ""
                        strAns = "選択した品番は 局所兼用に設定している為、" & vbNewLine & _
                                 "ここでノッチは変更できません。" & vbNewLine & vbNewLine & _
                                 "プランニング画面に戻って変更してください。"
                        MsgBox(strAns, vbInformation, "ノッチ変更不可")
                        e.Cancel = True
                        Exit Sub
                    End If
                End If

                mintFanType = 0

                ' The speed lists are rebuilt only when the kind cached in cboNotchK.Tag changes,
                ' or when the product number cached in flexDuctC.Tag
                ' changes. Otherwise the ComboList from the previous edit is reused.
                If CIntSafty(cboNotchK.Tag) <> intJioukenNotch Or flexDuctC.Tag <> strHinban Then
                    mintNotchTypeC = intJioukenNotch
                    cboNotchK.Items.Clear()
                    cboNotchKAll.Items.Clear()

                    SetNotch(intJioukenNotch, cboNotchK)
                    SetNotch(intJioukenNotch, cboNotchKAll)

                    ' With no selection in cboNotchKAll after filling, cboNotchK is disabled.
                    ' Otherwise the stored notch selects index notch minus 1, e.g. notch 3 selects
                    ' index 2. IsGyoumu10 products are the exception and are matched further
                    ' below.
                    If cboNotchKAll.SelectedIndex = -1 Then
                        cboNotchK.Enabled = False
                    Else
                        If intGetNotch1 > 0 Then
                            If basKikiFlg_N.IsGyoumu10(intGyoumu) = 1 Then
                            Else
                                cboNotchKAll.SelectedIndex = intGetNotch1 - 1
                            End If
                        End If
                    End If


                    ' intOnOff holds one flag per speed item, indices 0 to 16. All items start
                    ' enabled, so every item stays when SetNotchOnOff lists nothing.
                    Dim intOnOff(16) As Short
                    Dim strTmp As String
                    Dim l, nI, i As Short

                    l = 0 : nI = 0
                    For i = 0 To cboNotchK.Items.Count - 1
                        intOnOff(i) = 1
                    Next i

                    lstNotchOnOff.Items.Clear()

                    SetNotchOnOff(strHinban, nI, lstNotchOnOff)

                    ' Entries in lstNotchOnOff are 1-based numbers of allowed items. With four
                    ' items and entries "1" and "3", the flags become 1,0,1,0 and items 3 and 1
                    ' are removed, leaving the first and third.
                    If lstNotchOnOff.Items.Count > 0 Then
                        For i = 0 To cboNotchK.Items.Count - 1
                            intOnOff(i) = 0
                        Next i

                        For i = 0 To lstNotchOnOff.Items.Count - 1
                            strTmp = lstNotchOnOff.Items.Item(i).ToString
                            l = CIntSafty(strTmp) - 1
                            intOnOff(l) = 1
                        Next i

                        ' Removal runs from the last index downward so the lower indices stay
                        ' valid after each RemoveAt.
                        For i = cboNotchK.Items.Count - 1 To 0 Step -1
                            If intOnOff(i) = 0 Then
                                cboNotchK.Items.RemoveAt(i)
                            End If
                        Next i

                    End If


                    ' For IsGyoumu10 products, SetNotch10 rebuilds the list and lstNotch10 holds a
                    ' four-digit code per item. cboNotchKAll is then made a copy of cboNotchK.
                    If basKikiFlg_N.IsGyoumu10(intGyoumu) = 1 Then
                        nI = 0
                        SetNotchOnOff(strHinban, nI, lstNotchOnOff)
                        SetNotch10(cboNotchK, cboNotchKAll, lstNotch10, lstNotchOnOff, intGyoumu, nI)

                        cboNotchKAll.Items.Clear()
                        For i = 0 To cboNotchK.Items.Count - 1
                            cboNotchKAll.Items.Add(cboNotchK.Items(i))
                        Next i

                        Dim nA As Short = 0
                        Dim nB As Short = 0
                        Dim strTarget As String = ""
                        nB = intGetNotch1
                        ' The stored notch is formatted with four digits, e.g. 5 becomes "0005".
                        ' The matching position in lstNotch10 becomes cboNotchK's selected index;
                        ' with no match the selection is left as it is.
                        strTarget = Format(nB, "0000")

                        For i = 0 To lstNotch10.Items.Count - 1
                            If lstNotch10.Items(i) = strTarget Then
                                cboNotchK.SelectedIndex = i
                                GoTo Exit5005
                            End If
                        Next i
                    End If

' The remaining items are joined with "|", e.g. "A" and "B" give "A|B", which is the separator
' C1FlexGrid uses for a column's dropdown choices.
Exit5005:
                    For i = 0 To cboNotchK.Items.Count - 1
                        If i > 0 Then
                            strNotchPat &= "|"
                        End If

                        strNotchPat &= Trim(cboNotchK.Items(i))
                    Next i

                    flexDuctC.Cols(6).ComboList = strNotchPat

                    ' Storing the kind and product here lets the next edit with the same kind and
                    ' product skip the rebuild.
                    cboNotchK.Tag = intJioukenNotch
                    flexDuctC.Tag = strHinban

                End If
                e.Cancel = False
            Case Else
                e.Cancel = True
        End Select


    End Sub

    ''' <summary>
    ''' Applies the same editing rule as BeforeEdit on a click: data rows become editable only in
    ''' column 6. Clicks on rows 0 and 1 leave the setting unchanged.
    ''' </summary>
    Private Sub flexDuctC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles flexDuctC.Click
        Select Case flexDuctC.Row
            Case 0, 1
            Case Else
                flexDuctC.AllowEditing = False
                Select Case flexDuctC.Col
                    Case 6
                        flexDuctC.AllowEditing = True
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' The dialog result is not checked; the form is disposed either way and duct lengths are
    ''' always recalculated afterwards.
    ''' </summary>
    Private Sub cmdDuctLenSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDuctLenSet.Click
        If frmDuctLenSet.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        End If
        frmDuctLenSet.Dispose()

        DuctLen_2()
    End Sub

    ''' <summary>
    ''' Processes each parts row of drawing kind "R" by finding the shape in mcolZukeis whose field
    ''' 6 equals the code in column 2. The measured length and curve go into columns 17 and 18.
    ''' Columns 9 and 10 receive these values when they are zero, and always for supply/exhaust or
    ''' inspection port units unless column 16 is 1.
    ''' </summary>
    Private Sub DuctLen_2()

        Dim i As Short = 0
        Dim r1 As Short = 0
        Dim intCode As Short = 0
        Dim intKanryouFlg As Short = 0
        Dim strZumenID As String
        Dim outZukei As Zukei = Nothing
        Dim cntStrings As Short = 0
        Dim Val1() As String
        Dim r As Short  '-- Row
        Dim f As Integer
        Dim intUnitType As Short = 0
        Dim sLenHousinB As Single
        Dim strBuff2() As String
        For i = 1 To flexBuzai.Rows.Count - 1

            strZumenID = CStr(flexBuzai(i, 4))
            intCode = CShort(flexBuzai(i, 2))

            If strZumenID = "R" Then
                ReDim Val1(-1)

                ' The loop stops at the first shape with a matching code. If none matches, Val1
                ' keeps the last shape's fields and the mismatch is handled just below.
                For Each outZukei In mcolZukeis
                    cntStrings = basCommon.SplitStringByDelimiter(outZukei.strStrings, Val1, ",")
                    If intCode = Val1(6) Then Exit For
                Next

                ' With no matching shape, the measured columns are zeroed, and columns 9 and 10
                ' are filled only while they are still zero.
                If intCode = Val1(6) Then
                Else
                    flexBuzai(i, 17) = 0
                    flexBuzai(i, 18) = 0
                    If flexBuzai(i, 9) = 0 Then flexBuzai(i, 9) = flexBuzai(i, 17)
                    If flexBuzai(i, 10) = 0 Then flexBuzai(i, 10) = flexBuzai(i, 18)
                End If

            End If
            If strZumenID = "R" AndAlso intCode = Val1(6) Then
                ' The length and curve are reset so that the values read after GetDuct come from
                ' this shape only.
                mDuctLength = 0 : mDuctCurve = 0
                ReDim strBuff2(-1)
                ' The planning scale label is saved and temporarily set to column 2 of the drawing
                ' numbered by the shape's first field, 1-based, so drawing 2 reads row index 1.
                ' GetDuct then measures at that drawing's scale, and the label is restored right
                ' after.
                sLenHousinB = CSngSafty(lblScalePlanning.Text)
                Dim nprc As Short = 0
                ' outZukei and Val1 are the duct's own shape, found above.
                basCommon.SplitStringByDelimiter(outZukei.strStrings, strBuff2, ",")
                nprc = CShort(strBuff2(0)) : nprc -= 1

                lblScalePlanning.Text = FlexZumen.Item(2, nprc).Value

                frmPropDuct.GetDuct(outZukei.strStrings)
                lblScalePlanning.Text = sLenHousinB

                flexBuzai(i, 17) = mDuctLength
                flexBuzai(i, 18) = mDuctCurve

                intUnitType = 0 : sLenHousinB = 0
                intKanryouFlg = 0 : r1 = 0 : f = 0
                intUnitType = CShort(Val1(5)) : intCode = CShort(Val1(6))
                ' The shape's unit type (field 5) is matched against column 8 of flexSystem to get
                ' the equipment flag in column 30. With no match the flag stays 0.
                For r = 1 To flexSystem.Rows.Count - 1              '-- Select Duct
                    If flexSystem(r, 8) = intUnitType Then
                        f = flexSystem(r, 30) : r1 = r : Exit For
                    End If
                Next r

                intKanryouFlg = basKikiFlg_N.IsQhi_Ten(f)
                If intKanryouFlg = 1 Then                           '-- 給排気口or点検口の場合
                    ' Column 16 equal to 1 keeps the existing values in columns 9 and 10 instead
                    ' of overwriting them.
                    If flexBuzai(i, 16) = 1 Then
                    Else
                        flexBuzai(i, 9) = flexBuzai(i, 17)
                        flexBuzai(i, 10) = flexBuzai(i, 18)
                    End If
                Else
                    If flexBuzai(i, 9) = 0 Then flexBuzai(i, 9) = flexBuzai(i, 17)
                    If flexBuzai(i, 10) = 0 Then flexBuzai(i, 10) = flexBuzai(i, 18)
                End If
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Shows or hides flexSystem2 rows by setting their display height, where 0 hides a row,
    ''' according to the menu mode buttons. In local-only mode nothing changes; otherwise every row
    ''' is first reset to the height of flexSystem's row 1.
    ''' </summary>
    Private Sub chg_System2_Disp()

        Dim r As Short = 0, rMEx As Short = CShort(flexSystem.Rows(1).HeightDisplay)

        Dim sCol2 As String = ""
        If tlsMenuBtn51.Checked = True Then '局所単独
        Else
            For r = 1 To flexSystem2.Rows.Count - 1
                flexSystem2.Rows(r).HeightDisplay = rMEx
            Next

            ' Ventilation-only mode hides PAC rows and circulation rows, except circulation rows
            ' whose product flag passes IsZiaTen.
            If tlsMenuBtn52.Checked = True Then     '換気単独
                For r = 1 To flexSystem2.Rows.Count - 1
                    If flexSystem2(r, 2) = "循環" Then
                        If basKikiFlg_N.IsZiaTen(basSetData.GetKikiFlg_N(flexSystem2(r, basSetDuctA.HontaiIndex.ProductNo))) = 1 Then
                        Else
                            flexSystem2.Rows(r).HeightDisplay = 0
                        End If

                    ElseIf flexSystem2(r, 2) = "PAC" Then
                        flexSystem2.Rows(r).HeightDisplay = 0
                    End If
                Next
            End If

            ' Local-combined mode keeps the listed categories and "*局所". Every other category is
            ' treated as ventilation and hidden.
            If tlsMenuBtn53.Checked = True Then     '局所併用
                For r = 1 To flexSystem2.Rows.Count - 1
                    sCol2 = flexSystem2(r, 2)
                    Select Case sCol2
                        Case "循環", "その他", "局所", "空調", "PAC"

                        Case "*局所"
                        Case Else                           '換気
                            flexSystem2.Rows(r).HeightDisplay = 0
                    End Select
                Next
            End If

            If tlsMenuBtn53.Checked = True Then
                Label2.Text = "局所換気　一覧："
            Else
                Label2.Text = "システム（品番）一覧："
            End If
        End If

    End Sub

    Private Sub Set_PlanName_List()
        mstrPlanName = "換気システム"
    End Sub

    Private Sub cmdQDisp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQDisp.Click

        ' An open frmPropArea is sent behind other windows rather than closed; otherwise it is
        ' shown with this form as its owner.
        If frmPropArea.Visible = True Then
            frmPropArea.SendToBack()
        Else
            frmPropArea.Show(Me)
        End If

    End Sub

    Private Sub chkKigou_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim intZumenID As Short
        Dim intTabNo As Short
        Dim intMode As Short

        ' Runs only while the form's Tag is "Start", and also stops when no tab is selected or no
        ' drawing exists. It then switches to mode 0 and repaints the current tab's drawing.
        If Me.Tag <> "Start" Then Exit Sub
        If Me.Tag = "Initialize" Then Exit Sub

        intTabNo = CShort(TabControl.SelectedIndex)
        If intTabNo = -1 Then Exit Sub

        intZumenID = L_W.ZumenID - 1
        If L_W.ZumenCnt = 0 Then Exit Sub

        intMode = 0
        ChangeMode(intMode)

        leadMain(intTabNo).ForceRepaint()

    End Sub

    Private Sub cboFD_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFD.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected, and that value is stored as it is.
        mintFDType = cboFD.SelectedIndex
    End Sub

#End Region
End Class
