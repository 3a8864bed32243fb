' Sets up the main form's toolbar from the current job's phase progress. MenuSet installs a
' renderer that uses custom colors and disables the phase buttons. For certain job numbers it then
' opens the job database, reads the first row of tblPhase, and enables each button whose phase
' column holds 1 or 8, coloring it red for 8. The same values are copied into the shared
' gtblPhaseFlg array, so other code can check phase state without rereading the table. It then
' sets two-line captions and tooltips and blanks the captions of the design mode that PlanNo does
' not select.
Imports System.Data.OleDb
Module basMenu

    ''' <summary>
    ''' Phase values kept in fixed slots, 18 entries indexed 0 to 17. MenuSet fills slots 3, 4, 6, 7
    ''' and 9 to 13 from their matching tblPhase columns, and slot 14 from the Select or CalcDuct
    ''' column. The remaining slots are only ever zeroed here. Values carry over from an earlier
    ''' call unless JobNo is 1, 2, 4 or 10, since only that branch resets them.
    ''' </summary>
    Public gtblPhaseFlg(17) As Short

    'メニューバーカスタマイズ
    Public Sub MenuSet(ByRef FRM As Object)
        '作業No1
        ToolStripManager.Renderer = New ToolStripSystemRenderer

        ' Replaces the system renderer assigned just above, so only this one takes effect.
        ' ToolStripManager.Renderer is global: every ToolStrip left in ManagerRenderMode draws
        ' with the colors from CustomProfessionalRenderer.
        ToolStripManager.Renderer = New ToolStripProfessionalRenderer(New CustomProfessionalRenderer)

        ' Starts the phase buttons disabled so that only phases found in tblPhase turn them back
        ' on. tlsMenuBtn2 is not disabled here, so this method can only switch it on.
        frmMain.tlsMenuBtn3.Enabled = False
        frmMain.tlsMenuBtn4.Enabled = False
        frmMain.tlsMenuBtn5.Enabled = False
        frmMain.tlsMenuBtn6.Enabled = False
        frmMain.tlsMenuBtn7.Enabled = False
        frmMain.tlsMenuBtn8.Enabled = False

        frmMain.tlsMenuBtn51.Enabled = False
        frmMain.tlsMenuBtn52.Enabled = False
        frmMain.tlsMenuBtn53.Enabled = False

        ' For any other JobNo, the buttons stay disabled, gtblPhaseFlg keeps its old values, and
        ' only the captions below change.
        If L_W.JobNo = 2 Or L_W.JobNo = 4 Or L_W.JobNo = 1 Or L_W.JobNo = 10 Then
            '最終作業No抽出-----------------------------------------------------------------------start
            Dim L_i As Short
            ' Clears every flag before reading, so a column that is absent or holds 0 leaves its
            ' slot at 0.
            For L_i = 0 To 17
                gtblPhaseFlg(L_i) = 0
            Next L_i
            ' OpenKenDB runs with KanriNo and the work folder before gcmd is executed, so the
            ' query below depends on this call coming first.
            Call OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)

            '作業NoテーブルのPhaseInput項目を抽出(レコード件名：マスタ件名、フィールド件名：フェーズ件名)
            Dim Sel_sql As String = "tblPhase"
            gcmd.CommandText = "select * from " & Sel_sql
            Try
                gdbRD = gcmd.ExecuteReader ' コマンドオブジェクトからDBデータリーダオブジェクトを取得

                ' An empty tblPhase skips the loop. The buttons stay disabled and all flags stay
                ' 0.
                If gdbRD.HasRows = False Then
                    'データがなしの場合は読み込まない
                Else

                    ' Only the first record is read; any later rows are ignored.
                    gdbRD.Read()  '１レコードを読み込む

                    ' Columns are matched by name rather than position, so their order in the
                    ' table does not matter, except where two columns write the same target.
                    For L_i = 0 To gdbRD.FieldCount - 1 'フィールド数分ループ
                        Dim BB As String = ""
                        '指定されたフィールド名を求める()
                        BB = gdbRD.GetName(L_i)

                        'メニューバー表示変更
                        Select Case BB
                            Case "mcintPhaseBukken"
                                ' The column text is compared with a number, so VB converts it to
                                ' a number first. An empty or non-numeric value such as a null
                                ' column throws. The Catch below then swallows the error, keeping
                                ' whatever buttons and flags were set before that column.
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 1 Then
                                    frmMain.tlsMenuBtn2.Enabled = True
                                End If
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 8 Then
                                    frmMain.tlsMenuBtn2.Enabled = True
                                    frmMain.tlsMenuBtn2.ForeColor = Color.Red
                                End If
                                ' Stores the raw value, not just 1 or 8. A 0 or any other value is
                                ' kept in the slot, but it enables nothing.
                                gtblPhaseFlg(3) = CIntSafty(gdbRD(gdbRD.GetName(L_i)).ToString)

                            Case "mcintPhaseImport"
                                ' Unlike the other phases, this uses >= 1, so any positive value
                                ' such as 2 or 5 enables the import button; only 8 also turns it
                                ' red.
                                If gdbRD(gdbRD.GetName(L_i)).ToString >= 1 Then
                                    frmMain.tlsMenuBtn3.Enabled = True
                                End If
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 8 Then
                                    frmMain.tlsMenuBtn3.Enabled = True
                                    frmMain.tlsMenuBtn3.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(4) = CIntSafty(gdbRD(gdbRD.GetName(L_i)).ToString)

                            Case "mcintPhaseDivide"
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 1 Then
                                    frmMain.tlsMenuBtn4.Enabled = True
                                End If
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 8 Then
                                    frmMain.tlsMenuBtn4.Enabled = True
                                    frmMain.tlsMenuBtn4.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(6) = CIntSafty(gdbRD(gdbRD.GetName(L_i)).ToString)


                            ' The Select column drives two buttons. Button 8 is shared with the
                            ' CalcDuct column further down, so either column can enable it.
                            Case "mcintPhaseSelect"
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 1 Then
                                    frmMain.tlsMenuBtn5.Enabled = True
                                    '簡易設計時、間仕切変動も行う。
                                    frmMain.tlsMenuBtn8.Enabled = True
                                End If
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 8 Then
                                    frmMain.tlsMenuBtn5.Enabled = True
                                    frmMain.tlsMenuBtn5.ForeColor = Color.Red
                                    '簡易設計時、間仕切変動も行う。
                                    frmMain.tlsMenuBtn8.Enabled = True
                                    frmMain.tlsMenuBtn8.ForeColor = Color.Red
                                End If
                                ' Slot 7 holds the Select value, and slot 14 is written only when
                                ' that value is 1 or 8. Example: with Select = 8 and CalcDuct = 1,
                                ' slot 7 = 8 and slot 11 = 1. Slot 14 ends as whichever of the two
                                ' columns the reader returns last. Button 8 is enabled and red,
                                ' because the later 1 does not reset its color.
                                gtblPhaseFlg(7) = CIntSafty(gdbRD(gdbRD.GetName(L_i)).ToString) '簡易
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 1 Then
                                    gtblPhaseFlg(14) = 1 '簡易～計算実行不可
                                End If
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 8 Then
                                    gtblPhaseFlg(14) = 8 '簡易～計算実行不可
                                End If

                            Case "mcintPhasePlanning"
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 1 Then
                                    frmMain.tlsMenuBtn51.Enabled = True
                                End If
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 8 Then
                                    frmMain.tlsMenuBtn51.Enabled = True
                                    frmMain.tlsMenuBtn51.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(9) = CIntSafty(gdbRD(gdbRD.GetName(L_i)).ToString)

                            Case "mcintPhaseCalcDuctSpec"
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 1 Then
                                    frmMain.tlsMenuBtn52.Enabled = True
                                End If
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 8 Then
                                    frmMain.tlsMenuBtn52.Enabled = True
                                    frmMain.tlsMenuBtn52.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(10) = CIntSafty(gdbRD(gdbRD.GetName(L_i)).ToString)

                            ' Mirrors the Select case for the free design path, enabling button 53
                            ' plus the shared button 8.
                            Case "mcintPhaseCalcDuct"
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 1 Then
                                    frmMain.tlsMenuBtn53.Enabled = True
                                    '自由設計時、間仕切変動も行う。
                                    frmMain.tlsMenuBtn8.Enabled = True
                                End If
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 8 Then
                                    frmMain.tlsMenuBtn53.Enabled = True
                                    frmMain.tlsMenuBtn53.ForeColor = Color.Red
                                    '自由設計時、間仕切変動も行う。
                                    frmMain.tlsMenuBtn8.Enabled = True
                                    frmMain.tlsMenuBtn8.ForeColor = Color.Red
                                End If
                                ' Slot 11 takes the CalcDuct value. Slot 14 is overwritten only
                                ' for 1 or 8, so a 0 here keeps any value set by Select.
                                gtblPhaseFlg(11) = CIntSafty(gdbRD(gdbRD.GetName(L_i)).ToString) '自由
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 1 Then
                                    gtblPhaseFlg(14) = 1 '簡易～計算実行不可
                                End If
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 8 Then
                                    gtblPhaseFlg(14) = 8 '簡易～計算実行不可
                                End If

                            ' Slots 12 and 13 and buttons 6 and 7 follow the same 1 / 8 rule for
                            ' the two plan drawings.
                            Case "mcintPhaseEdit1"
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 1 Then
                                    frmMain.tlsMenuBtn6.Enabled = True
                                End If
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 8 Then
                                    frmMain.tlsMenuBtn6.Enabled = True
                                    frmMain.tlsMenuBtn6.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(12) = CIntSafty(gdbRD(gdbRD.GetName(L_i)).ToString)

                            Case "mcintPhaseEdit2"
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 1 Then
                                    frmMain.tlsMenuBtn7.Enabled = True
                                End If
                                If gdbRD(gdbRD.GetName(L_i)).ToString = 8 Then
                                    frmMain.tlsMenuBtn7.Enabled = True
                                    frmMain.tlsMenuBtn7.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(13) = CIntSafty(gdbRD(gdbRD.GetName(L_i)).ToString)

                        End Select

                    Next L_i

                    ' Closes the reader on the normal path. The Finally block covers the
                    ' empty-table and exception paths, where this line is never reached.
                    gdbRD.Close() ' データリーダーオブジェクトをクロース
                End If
            Catch ex As Exception

            Finally
                If gdbRD IsNot Nothing AndAlso Not gdbRD.IsClosed Then
                    gdbRD.Close() ' データリーダーオブジェクトをクロース
                End If
            End Try
            '最終作業No抽出-------------------------------------------------------------------------end

        End If

        ' The CrLf splits each caption into two lines on the button. The bracket prefix tells
        ' simple design from free design buttons apart.
        frmMain.tlsMenuBtn5.Text = "[簡易設計]" & ControlChars.CrLf & "機器設定"
        frmMain.tlsMenuBtn51.Text = "[自由設計]" & ControlChars.CrLf & "プランニング"
        frmMain.tlsMenuBtn52.Text = "[自由設計]" & ControlChars.CrLf & "換気計算詳細"
        frmMain.tlsMenuBtn53.Text = "[自由設計]" & ControlChars.CrLf & "換気計算判定"

        frmMain.tlsMenuBtn5.ToolTipText = "[簡易設計]" & ControlChars.CrLf & "機器設定"
        frmMain.tlsMenuBtn51.ToolTipText = "[自由設計]" & ControlChars.CrLf & "プランニング"
        frmMain.tlsMenuBtn52.ToolTipText = "[自由設計]" & ControlChars.CrLf & "換気計算詳細"
        frmMain.tlsMenuBtn53.ToolTipText = "[自由設計]" & ControlChars.CrLf & "換気計算判定"

        '客先用、申請用図面　メニューラベル
        frmMain.tlsMenuBtn6.Text = "申請用" & ControlChars.CrLf & "プラン図"
        frmMain.tlsMenuBtn7.Text = "客先用" & ControlChars.CrLf & "プラン図"

        frmMain.tlsMenuBtn6.ToolTipText = "申請用" & ControlChars.CrLf & "プラン図"
        frmMain.tlsMenuBtn7.ToolTipText = "客先用" & ControlChars.CrLf & "プラン図"

        ' PlanNo 80 selects free design, so the simple design button loses its caption; any other
        ' value blanks the three free design buttons instead. Only Text and ToolTipText are
        ' cleared, while Enabled keeps the state set from tblPhase.
        If L_W.PlanNo = 80 Then
            frmMain.tlsMenuBtn5.Text = ""
            frmMain.tlsMenuBtn5.ToolTipText = ""
        Else
            frmMain.tlsMenuBtn51.Text = ""
            frmMain.tlsMenuBtn52.Text = ""
            frmMain.tlsMenuBtn53.Text = ""

            frmMain.tlsMenuBtn51.ToolTipText = ""
            frmMain.tlsMenuBtn52.ToolTipText = ""
            frmMain.tlsMenuBtn53.ToolTipText = ""
        End If

    End Sub

    ''' <summary>
    ''' Despite its name, this is a ProfessionalColorTable. It supplies only colors, and the
    ''' ToolStripProfessionalRenderer created in MenuSet does the drawing.
    ''' </summary>
    Public Class CustomProfessionalRenderer
        Inherits ProfessionalColorTable
        ''' <summary>
        ''' The toolbar background gradient runs AliceBlue, LightBlue, then CornflowerBlue from
        ''' begin to end.
        ''' </summary>
        Overrides ReadOnly Property ToolStripGradientBegin() As Color
            Get
                Return System.Drawing.Color.AliceBlue
            End Get
        End Property

        Overrides ReadOnly Property ToolStripGradientMiddle() As Color
            Get
                Return System.Drawing.Color.LightBlue
            End Get
        End Property

        Overrides ReadOnly Property ToolStripGradientEnd() As Color
            Get
                Return System.Drawing.Color.CornflowerBlue
            End Get
        End Property


        ''' <summary>
        ''' The panel behind the tool strips shades from Salmon to Orange.
        ''' </summary>
        Overrides ReadOnly Property ToolStripPanelGradientBegin() As Color
            Get
                Return System.Drawing.Color.Salmon
            End Get
        End Property

        Overrides ReadOnly Property ToolStripPanelGradientEnd() As Color
            Get
                Return System.Drawing.Color.Orange
            End Get
        End Property

        ' ボタンを押したときの色。
        Overrides ReadOnly Property ButtonPressedGradientBegin() As Color
            Get
                Return System.Drawing.Color.Wheat
            End Get
        End Property

        Overrides ReadOnly Property ButtonPressedGradientMiddle() As Color
            Get
                Return System.Drawing.Color.Orange
            End Get
        End Property

        Overrides ReadOnly Property ButtonPressedGradientEnd() As Color
            Get
                Return System.Drawing.Color.Orange
            End Get
        End Property

        ''' <summary>
        ''' All three selected (hover) stops are Wheat, so a highlighted button shows a flat fill
        ''' rather than a gradient.
        ''' </summary>
        Overrides ReadOnly Property ButtonSelectedGradientBegin() As Color
            Get
                Return System.Drawing.Color.Wheat
            End Get
        End Property

        Overrides ReadOnly Property ButtonSelectedGradientMiddle() As Color
            Get
                Return System.Drawing.Color.Wheat
            End Get
        End Property

        Overrides ReadOnly Property ButtonSelectedGradientEnd() As Color
            Get
                Return System.Drawing.Color.Wheat
            End Get
        End Property

        ' ボタンをチェックモードにしたときの色。
        Overrides ReadOnly Property ButtonCheckedGradientBegin() As Color
            Get
                Return System.Drawing.Color.Wheat
            End Get
        End Property

        ''' <summary>
        ''' The checked gradient passes through LightBlue in the middle, between a Wheat start and
        ''' an Orange end.
        ''' </summary>
        Overrides ReadOnly Property ButtonCheckedGradientMiddle() As Color
            Get
                Return System.Drawing.Color.LightBlue
            End Get
        End Property

        Overrides ReadOnly Property ButtonCheckedGradientEnd() As Color
            Get
                Return System.Drawing.Color.Orange
            End Get
        End Property

    End Class

End Module
