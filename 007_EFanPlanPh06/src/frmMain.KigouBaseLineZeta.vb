' Handlers on the main form adjust how the drawing is displayed. They scale symbol size, anchor a
' base line on a selected figure, and toggle auxiliary lines and their pitch. Other methods check
' that certain equipment rows carry ζ values and build part-number text for two duct grids. The
' handlers share global state (BaseLine, gsngKigouRatio06, mcolZukeis). Most end by calling
' ForceRepaint on the leadMain entry at L_W.ZumenID - 1. Each figure's strStrings is a comma list:
' field 1 equal to "R" blocks the base line, and field 6 holds the part ID used to match grid
' rows. Status items 3 to 5 are visible only while BaseLine.SW is 1.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ignores value changes until startup has finished (mintFormStart set and Tag "Start"). The
    ''' spinner holds a percentage: 150 becomes a ratio of 1.5, stored both globally and in the
    ''' current drawing's slot. The drawing is repainted only while symbol display is on.
    ''' </summary>
    Private Sub KigouRatioUpDown_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles KigouRatioUpDown.ValueChanged
        ' ZumenID is 1-based, so drawing 1 uses slot 0. This index is computed before the startup
        ' guards.
        Dim intWkDataNo As Short = L_W.ZumenID - 1
        If mintFormStart = False Then Exit Sub
        If Me.Tag <> "Start" Then Exit Sub
        gsngKigouRatio = KigouRatioUpDown.Value / 100
        gsngKigouRatio06(intWkDataNo) = gsngKigouRatio
        If KigouDisp.SW = 1 Then
            Dim WkindexNo As Short
            WkindexNo = L_W.ZumenID - 1
            leadMain(WkindexNo).ForceRepaint()
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 when the figure's second comma field is anything but "R". Returns 0 when
    ''' strStrings is empty or that field is "R".
    ''' </summary>
    Private Function chkBaseLineEnable(ByVal zukeiWork As Zukei) As Short
        Dim lngF As Short = 0
        Dim strRange() As String = {}
        Dim cntValue As Short
        Dim strWkValue As String
        Dim Retval As Short
        cntValue = 0
        Retval = 0
        If zukeiWork.strStrings = "" Then
            Retval = 0
        Else
            cntValue = SplitStringByDelimiter(zukeiWork.strStrings, strRange, ",")
            strWkValue = strRange(1)
            If strWkValue = "R" Then
                lngF = 0
            Else
                lngF = 1
            End If
            ' lngF is a Short, so comparing it with False converts False to 0; this is a zero
            ' test.
            If lngF = False Then
                Retval = 0
            Else
                Retval = 1
            End If
        End If
        chkBaseLineEnable = Retval
    End Function

    Private Sub MenuBaseLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuBaseLine.Click
        Dim strRange() As String
        Dim intWkDataNo As Short = L_W.ZumenID - 1
        Dim strWkValue As String
        Dim zukeiWork As Zukei = Nothing
        Dim cntValue As Short
        Dim retval As Short
        strRange = {}
        cntValue = 0
        retval = 0
        ' Takes the first selected figure. If none is selected, For Each leaves zukeiWork on the
        ' last item, or Nothing for an empty collection, hence the recheck below.
        For Each zukeiWork In mcolZukeis
            If zukeiWork.blnSelect = True Then
                Exit For
            End If
        Next
        If zukeiWork Is Nothing OrElse zukeiWork.blnSelect = False Then Exit Sub
        cntValue = SplitStringByDelimiter(zukeiWork.strStrings, strRange, ",")
        ' Needs at least two fields, and field 1 must not be "R" (the same rule as
        ' chkBaseLineEnable). Field 6 is read further down as the part ID through CIntSafty.
        If cntValue > 1 Then
            strWkValue = strRange(1)
            If strWkValue = "R" Then
                zukeiWork = Nothing
                Exit Sub
            End If
        Else
            zukeiWork = Nothing
            Exit Sub
        End If
        Debug.Print("X=" & zukeiWork.lngValue1 & " Y=" & zukeiWork.lngValue2)
        ' The base line remembers its drawing, its part, and the figure's lngValue1/lngValue2 as
        ' the base point.
        BaseLine.SW = 1
        BaseLine.ZumenID = L_W.ZumenID
        BaseLine.BuzaiID = CIntSafty(strRange(6))
        BaseLine.Base_X = zukeiWork.lngValue1
        BaseLine.Base_Y = zukeiWork.lngValue2

        '補助線位置の表示
        If BaseLine.SW = 1 Then
            ' SW was just set to 1, so this branch always runs here. Item 4 offers the opposite of
            ' the current auxiliary-line state. Item 5 shows " 910mm " when HozyoPit is 0, and
            ' otherwise the pitch, e.g. 455 gives " 455mm ".
            Me.stbMain.Items(3).Visible = True
            '  stbMainCmdHozyo 補助線ON/OFFボタン
            If BaseLine.HozyoSW = 0 Then Me.stbMain.Items(4).Text = " 補助線ON " Else Me.stbMain.Items(4).Text = " 補助線OFF "
            Me.stbMain.Items(4).Visible = True
            '  stbMainTxtPit 補助線間隔
            If BaseLine.HozyoPit = 0 Then Me.stbMain.Items(5).Text = " 910mm " Else Me.stbMain.Items(5).Text = " " & BaseLine.HozyoPit & "mm "
            Me.stbMain.Items(5).Visible = True
        Else
            Me.stbMain.Items(3).Visible = False
            Me.stbMain.Items(4).Visible = False
            Me.stbMain.Items(5).Visible = False
        End If
        leadMain(intWkDataNo).ForceRepaint()
    End Sub

    Private Sub stbMainCmdBaseOFF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles stbMainCmdBaseOFF.Click
        Dim intWkDataNo As Short = L_W.ZumenID - 1
        ' Clears the base point but keeps HozyoSW and HozyoPit. With SW now 0, the Else branch
        ' below always hides items 3 to 5.
        BaseLine.SW = 0
        BaseLine.BuzaiID = 0
        BaseLine.Base_X = 0
        BaseLine.Base_Y = 0
        '補助線位置の表示
        If BaseLine.SW = 1 Then
            Me.stbMain.Items(3).Visible = True
            '  stbMainCmdHozyo 補助線ON/OFFボタン
            If BaseLine.HozyoSW = 0 Then Me.stbMain.Items(4).Text = " 補助線ON " Else Me.stbMain.Items(4).Text = " 補助線OFF "
            Me.stbMain.Items(4).Visible = True
            '  stbMainTxtPit 補助線間隔
            If BaseLine.HozyoPit = 0 Then Me.stbMain.Items(5).Text = " 910mm " Else Me.stbMain.Items(5).Text = " " & BaseLine.HozyoPit & "mm "
            Me.stbMain.Items(5).Visible = True
        Else
            Me.stbMain.Items(3).Visible = False
            Me.stbMain.Items(4).Visible = False
            Me.stbMain.Items(5).Visible = False
        End If
        leadMain(intWkDataNo).ForceRepaint()
    End Sub

    ''' <summary>
    ''' Serves both the toggle button and the pitch label, told apart by the late-bound sender.name.
    ''' intKubun is 0 when lines are switched off, 1 when switched on and 2 when the pitch label is
    ''' clicked. The pitch dialog opens only for 1 and 2, so switching off needs no confirmation.
    ''' </summary>
    Private Sub stbMainCmdHozyo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles stbMainCmdHozyo.Click, stbMainTxtPit.Click
        Dim intWkDataNo As Short = L_W.ZumenID - 1
        Dim intKubun As Short
        intKubun = 0
        Dim oName As String
        oName = sender.name
        If sender.name = "stbMainTxtPit" Then
            intKubun = 2
        Else    'stbMainCmdHozyo 補助線ON/OFFボタン
            If BaseLine.HozyoSW = 1 Then
                BaseLine.HozyoSW = 0
                intKubun = 0
            Else
                BaseLine.HozyoSW = 1
                intKubun = 1
            End If
            If BaseLine.HozyoSW = 0 Then Me.stbMain.Items(4).Text = " 補助線ON " Else Me.stbMain.Items(4).Text = " 補助線OFF "
        End If

        'キャンセルなら状態を戻します。
        If intKubun >= 1 Then
            ' The dialog is disposed after each showing in both branches. Cancelling a switch-on
            ' (intKubun 1) reverts HozyoSW and the button text. Cancelling from the pitch label
            ' changes nothing.
            If frmHozyoPit.ShowDialog = Windows.Forms.DialogResult.OK Then
                frmHozyoPit.Dispose()
            Else
                frmHozyoPit.Dispose()
                If intKubun = 1 Then
                    BaseLine.HozyoSW = 0
                    stbMain.Items(4).Text = " 補助線ON "
                End If
            End If
        End If
        ' The pitch text is refreshed after the dialog, so any value left in BaseLine.HozyoPit is
        ' shown, falling back to " 910mm " for 0.
        If BaseLine.HozyoPit = 0 Then Me.stbMain.Items(5).Text = " 910mm " Else Me.stbMain.Items(5).Text = " " & BaseLine.HozyoPit & "mm "
        leadMain(intWkDataNo).ForceRepaint()
    End Sub

    ''' <summary>
    ''' Scans flexBuzai from row 1 and checks only rows whose equipment code is one of the listed
    ''' codes. Returns True only when every such row has a nonzero zetaRA or zetaSA. It stops at the
    ''' first row where both are zero: it warns the user, selects the matching figures, marks the
    ''' flexPoint row, switches to that figure's drawing, enters mode 2 and returns False.
    ''' </summary>
    Private Function chkZetaHand() As Boolean
        Dim Retval As Boolean = False
        Dim intGyo As Short
        Dim intDataNo As Short
        Dim strKey As String = ""
        Dim intKikiNo As Integer = 0
        Dim intGyo_FlexBuzai As Integer = 0
        Dim sngSupplyAuto_RA As Single = 0
        Dim sngSupplyAuto_SA As Single = 0
        Dim strBody As String = ""
        Dim strRange() As String
        Dim cntValue As Short
        Dim zukeiWork As Zukei
        Dim intWkZumenNo As Short
        Dim intWkDataNo As Short = L_W.ZumenID - 1
        Dim intWkIndex As Short
        strRange = {}
        cntValue = 0
        zukeiWork = Nothing
        intWkZumenNo = 0
        For intGyo = 1 To flexBuzai.Rows.Count - 1
            strKey = flexBuzai.Item(intGyo, 3)
            ' 機器コードを取得する
            intKikiNo = GetKikiFlg_N(strKey)
            Select Case intKikiNo
                ' The empty Case lets these codes, including 140390 through 140399, fall through
                ' to the check; every other code skips to NextMei.
                Case 143400, 130900, 151000, 140390 To 140399
                Case Else
                    GoTo NextMei
            End Select
            sngSupplyAuto_RA = CSngSafty(flexBuzai(intGyo, BuzaiIndex.zetaRA))
            sngSupplyAuto_SA = CSngSafty(flexBuzai(intGyo, BuzaiIndex.zetaSA))
            ' Only both values zero counts as missing; RA 0 with SA 12.5 passes.
            If sngSupplyAuto_RA = 0 And sngSupplyAuto_SA = 0 Then
                intDataNo = CIntSafty(flexBuzai(intGyo, BuzaiIndex.BuzaiID))
                strBody = "ζ 値が設定されていません。"
                MsgBox(strBody, MsgBoxStyle.Information, "判定")
                ' Finds the flexPoint row whose column 1 holds the part ID. Figures whose field 6
                ' equals that row's column 0 are then selected.
                intGyo_FlexBuzai = flexPoint.FindRow(CStr(intDataNo), 1, 0, False, True, False)
                ' Every matching figure is selected, but intWkZumenNo keeps the drawing of the
                ' last match. It stays 0 when nothing matches.
                For intWkIndex = 1 To mcolZukeis.Count
                    zukeiWork = mcolZukeis(intWkIndex)
                    cntValue = SplitStringByDelimiter(zukeiWork.strStrings, strRange, ",")
                    If CIntSafty(strRange(6)) = flexPoint.Item(intGyo_FlexBuzai, 0) Then
                        zukeiWork.blnSelect = True
                        intWkZumenNo = zukeiWork.intZumenID
                    End If
                    zukeiWork = Nothing
                Next
                ' Column 10 of the found flexPoint row is set to -1 to flag the missing value.
                flexPoint.Item(intGyo_FlexBuzai, 10) = -1
                ' The tab changes only when a match lies on another drawing. intWkDataNo is then
                ' re-read from L_W.ZumenID so the repaint uses the drawing the tab change leaves
                ' current.
                If intWkZumenNo - 1 <> intWkDataNo Then
                    If intWkZumenNo > 0 Then
                        TabControl.SelectedIndex = intWkZumenNo - 1
                        intWkDataNo = L_W.ZumenID - 1
                    End If
                End If
                ChangeMode(2)
                leadMain(intWkDataNo).ForceRepaint()
                Exit Function
            End If
NextMei:
        Next
        ' Reached only when the loop finishes without finding a missing value.
        Retval = True
        chkZetaHand = Retval
    End Function

    ''' <summary>
    ''' Rebuilds the part-number text in flexDuctB column 4 (from row 3) and flexDuctC column 3
    ''' (from row 2). Each row pairs an assembly looked up from its equipment key with a part chosen
    ''' from its RA or SA name column. The choice depends on the row's flows and the optRASA option.
    ''' </summary>
    Private Sub setHinbanRASADisp()
        Dim strKikiKey As String = ""
        Dim pName As String = ""
        Dim vName_RA As String = ""
        Dim vName_SA As String = ""
        Dim rasa As Short = 0
        Dim intRASA As Short = 0
        Dim RA_OutQ As Decimal
        Dim RA_InQ As Decimal
        Dim a_RA_ASSY As String
        Dim sRA_ASSY As String
        Dim SA_OutQ As Decimal
        Dim SA_InQ As Decimal
        Dim a_SA_ASSY As String
        Dim sSA_ASSY As String
        Dim lngFlexGyo As Short

        Dim flexWork As C1.Win.C1FlexGrid.C1FlexGrid
        If optRASA_0.Checked Then
            rasa = 0
        Else
            rasa = 1
        End If
        flexWork = Me.flexDuctB
        For lngFlexGyo = 3 To Me.flexDuctB.Rows.Count - 1
            strKikiKey = flexWork.Item(lngFlexGyo, 3)
            pName = ""
            vName_RA = flexWork.Item(lngFlexGyo, 5)
            vName_SA = flexWork.Item(lngFlexGyo, 6)

            RA_OutQ = CDecSafty(flexWork(lngFlexGyo, DuctBIndex.mcintDuctB_OutQ))
            RA_InQ = CDecSafty(flexWork(lngFlexGyo, DuctBIndex.mcintDuctB_InQ))
            ' Both flows positive: option 0 takes the SA name with no fallback, and option 1 takes
            ' RA and falls back to SA. Only inflow positive: SA, falling back to RA. Otherwise RA,
            ' falling back to SA. For example, OutQ 100 with InQ 0 picks the RA name.
            If RA_OutQ > 0 And RA_InQ > 0 Then
                If rasa = 0 Then
                    pName = vName_SA
                Else
                    pName = vName_RA
                    If pName = "" Then pName = vName_SA
                End If
            ElseIf RA_InQ > 0 Then
                pName = vName_SA
                If pName = "" Then pName = vName_RA
            Else
                pName = vName_RA
                If pName = "" Then pName = vName_SA

            End If

            '１－２の場合に候補に同梱の機器を追加する
            intRASA = flexDuctB.Item(lngFlexGyo, 17)
            Dim pDISO_KEY As String

            ' Column 17 holds a row number into flexSystem2. A non-blank column 22 there is
            ' appended to the equipment key before the assembly lookup.
            pDISO_KEY = flexSystem2.Item(intRASA, 22)
            If Trim(pDISO_KEY) <> "" Then
                strKikiKey = strKikiKey & pDISO_KEY
            End If
            a_RA_ASSY = basSetData.GetHinban_P(strKikiKey)
            ' The "（同梱）" marker is cleared so the row writes only the assembly number.
            If pName = "（同梱）" Then pName = ""
            sRA_ASSY = ""
            sRA_ASSY = basSetData.GetHinban_P(pName)
            ' When the assembly's code passes IsSizen_YHood, only the paired part number is
            ' written. Otherwise the cell gets "assembly + part", or the assembly alone when no
            ' part name remains.
            If IsSizen_YHood(GetKikiFlg_N(a_RA_ASSY)) = 1 Then
                flexWork(lngFlexGyo, 4) = Trim(sRA_ASSY)
            ElseIf Trim(pName) <> "" Then
                flexWork(lngFlexGyo, 4) = a_RA_ASSY & " + " & Trim(sRA_ASSY)
            Else
                flexWork(lngFlexGyo, 4) = a_RA_ASSY
            End If
        Next

        flexWork = Me.flexDuctC
        For lngFlexGyo = 2 To Me.flexDuctC.Rows.Count - 1
            strKikiKey = flexWork.Item(lngFlexGyo, 2)
            pName = ""
            vName_RA = flexWork.Item(lngFlexGyo, 4)
            vName_SA = flexWork.Item(lngFlexGyo, 5)

            SA_OutQ = CDecSafty(flexWork(lngFlexGyo, DuctCIndex.OutQ))
            SA_InQ = CDecSafty(flexWork(lngFlexGyo, DuctCIndex.InQ))
            If SA_OutQ > 0 And SA_InQ > 0 Then
                If rasa = 0 Then
                    pName = vName_SA
                Else
                    pName = vName_RA
                    If pName = "" Then pName = vName_SA
                End If
            ElseIf SA_InQ > 0 Then
                pName = vName_SA
                If pName = "" Then pName = vName_RA
            Else
                pName = vName_RA
                If pName = "" Then pName = vName_SA
            End If

            ' Unlike flexDuctB, the flexSystem2 suffix (row from column 15) is added only when the
            ' equipment key is non-empty.
            If strKikiKey <> "" Then
                '１－２の場合に候補に同梱の機器を追加する
                intRASA = flexWork.Item(lngFlexGyo, 15)
                Dim pDISO_KEY As String

                pDISO_KEY = flexSystem2.Item(intRASA, 22)
                If Trim(pDISO_KEY) <> "" Then
                    strKikiKey = strKikiKey & pDISO_KEY
                End If
            End If
            a_SA_ASSY = basSetData.GetHinban_P(strKikiKey)
            If pName = "（同梱）" Then pName = ""
            sSA_ASSY = ""
            sSA_ASSY = basSetData.GetHinban_P(pName)
            If IsSizen_YHood(GetKikiFlg_N(a_SA_ASSY)) = 1 Then
                flexWork(lngFlexGyo, 3) = Trim(sSA_ASSY)
            ElseIf Trim(pName) <> "" Then
                flexWork(lngFlexGyo, 3) = a_SA_ASSY & " + " & Trim(sSA_ASSY)
            Else
                flexWork(lngFlexGyo, 3) = a_SA_ASSY
            End If
        Next

    End Sub

    Private Sub cmdKigou_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdKigou.Click
        ' The symbol dialog is shown modally and disposed. Repainting is skipped when L_W.ZumenCnt
        ' is 0, since False compares as 0.
        frmKigouDisp.ShowDialog()
        frmKigouDisp.Dispose()
        Dim intWkDataNo As Short = L_W.ZumenID - 1
        If L_W.ZumenCnt = False Then Exit Sub
        '記号を配置する
        leadMain(intWkDataNo).ForceRepaint()
    End Sub

End Class
