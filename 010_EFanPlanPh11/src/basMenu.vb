' Sets up the main form's toolbar. It installs a custom colour scheme and disables the phase
' buttons. For certain job numbers it then enables or highlights each button from the phase status
' stored in tblPhase, also keeping those values in the shared gtblPhaseFlg array. Finally the
' button captions switch between the simple-design and free-design labels by plan number, and
' CustomProfessionalRenderer supplies the colours the toolbar is drawn with.
Option Strict Off
Option Explicit On 
Imports System
Imports System.Drawing.Color
Imports Microsoft.VisualBasic.FileIO

Module basMenu
    ''' <summary>
    ''' The bounds are 0 to 17, but MenuSet fills only indices 3, 4, 6, 7 and 9 to 14. All entries
    ''' are reset to 0 only when the job-number test passes; otherwise earlier values remain.
    ''' </summary>
    Public gtblPhaseFlg(17) As Short

    Public Sub MenuSet(ByRef FRM As Object)

        ' The second assignment replaces the first. The renderer in effect is therefore the
        ' professional one, drawing with CustomProfessionalRenderer's colours, and it applies to
        ' every ToolStrip whose RenderMode uses the manager renderer.
        System.Windows.Forms.ToolStripManager.Renderer = New System.Windows.Forms.ToolStripSystemRenderer()
        System.Windows.Forms.ToolStripManager.Renderer = New System.Windows.Forms.ToolStripProfessionalRenderer(New CustomProfessionalRenderer())


        ' All phase buttons start disabled, so only phases with a status in tblPhase become
        ' usable. tlsMenuBtn2 is not disabled here and can only be enabled below.
        frmMain.tlsMenuBtn3.Enabled = False
        frmMain.tlsMenuBtn4.Enabled = False
        frmMain.tlsMenuBtn5.Enabled = False
        frmMain.tlsMenuBtn6.Enabled = False
        frmMain.tlsMenuBtn7.Enabled = False
        frmMain.tlsMenuBtn8.Enabled = False

        frmMain.tlsMenuBtn51.Enabled = False
        frmMain.tlsMenuBtn52.Enabled = False
        frmMain.tlsMenuBtn53.Enabled = False
        Dim xx As Short
        Dim tblName As String
        ' Only job numbers 1, 2, 4 and 10 read phase status. For any other job the buttons stay
        ' disabled and only the captions below are set.
        If L_W.JobNo = 2 Or L_W.JobNo = 4 Or L_W.JobNo = 1 Or L_W.JobNo = 10 Then

            For xx = 0 To 17
                gtblPhaseFlg(xx) = 0
            Next xx

            OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)
            tblName = "tblPhase"
            gcmd.CommandText = "select * from " & tblName
            Try
                gdbRD = gcmd.ExecuteReader
                If gdbRD.HasRows = False Then
                Else
                    ' Only the first row is read. Each column is matched by name, so column order
                    ' matters only for index 14, described below.
                    gdbRD.Read()

                    For xx = 0 To gdbRD.FieldCount - 1
                        Select Case gdbRD.GetName(xx)
                            ' Status 1 enables the button and 8 enables it in red; any other value
                            ' leaves it disabled but is still stored in gtblPhaseFlg. Under Option
                            ' Strict Off the string is compared numerically, so a stored "1"
                            ' matches 1.
                            Case "mcintPhaseBukken"
                                If gdbRD(gdbRD.GetName(xx)).ToString = 1 Then
                                    frmMain.tlsMenuBtn2.Enabled = True '図面
                                End If
                                If gdbRD(gdbRD.GetName(xx)).ToString = 8 Then
                                    frmMain.tlsMenuBtn2.Enabled = True '図面
                                    frmMain.tlsMenuBtn2.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(3) = CIntSafty(gdbRD(gdbRD.GetName(xx)).ToString)
                            Case "mcintPhaseImport"
                                ' Unlike the other phases, import enables on any value of 1 or
                                ' more. For example, 3 enables the button in its normal colour,
                                ' while 8 enables it in red.
                                If gdbRD(gdbRD.GetName(xx)).ToString >= 1 Then frmMain.tlsMenuBtn3.Enabled = True
                                If gdbRD(gdbRD.GetName(xx)).ToString = 8 Then
                                    frmMain.tlsMenuBtn3.Enabled = True
                                    frmMain.tlsMenuBtn3.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(4) = CIntSafty(gdbRD(gdbRD.GetName(xx)).ToString)
                            Case "mcintPhaseDivide"
                                If gdbRD(gdbRD.GetName(xx)).ToString = 1 Then frmMain.tlsMenuBtn4.Enabled = True
                                If gdbRD(gdbRD.GetName(xx)).ToString = 8 Then
                                    frmMain.tlsMenuBtn4.Enabled = True
                                    frmMain.tlsMenuBtn4.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(6) = CIntSafty(gdbRD(gdbRD.GetName(xx)).ToString)
                            Case "mcintPhaseSelect"
                                If gdbRD(gdbRD.GetName(xx)).ToString = 1 Then
                                    frmMain.tlsMenuBtn5.Enabled = True
                                    ' The ventilation button tlsMenuBtn8 is driven by both the
                                    ' select and calc-duct phases. The loop only ever sets it
                                    ' enabled or red, so a later column cannot disable it again.
                                    frmMain.tlsMenuBtn8.Enabled = True '換気
                                End If
                                If gdbRD(gdbRD.GetName(xx)).ToString = 8 Then
                                    frmMain.tlsMenuBtn5.Enabled = True
                                    frmMain.tlsMenuBtn5.ForeColor = Color.Red

                                    frmMain.tlsMenuBtn8.Enabled = True
                                    frmMain.tlsMenuBtn8.ForeColor = Color.Red
                                End If
                                ' Index 14 takes 1 or 8 from this column and from
                                ' mcintPhaseCalcDuct. Whichever of the two is read later
                                ' overwrites it, and any other value leaves it unchanged.
                                gtblPhaseFlg(7) = CIntSafty(gdbRD(gdbRD.GetName(xx)).ToString)
                                '15は 自由設計
                                If gdbRD(gdbRD.GetName(xx)).ToString = 1 Then
                                    gtblPhaseFlg(14) = 1
                                End If
                                If gdbRD(gdbRD.GetName(xx)).ToString = 8 Then
                                    gtblPhaseFlg(14) = 8
                                End If

                            Case "mcintPhasePlanning"
                                If gdbRD(gdbRD.GetName(xx)).ToString = 1 Then
                                    frmMain.tlsMenuBtn51.Enabled = True
                                End If
                                If gdbRD(gdbRD.GetName(xx)).ToString = 8 Then
                                    frmMain.tlsMenuBtn51.Enabled = True
                                    frmMain.tlsMenuBtn51.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(9) = CIntSafty(gdbRD(gdbRD.GetName(xx)).ToString)
                            Case "mcintPhaseCalcDuctSpec"
                                If gdbRD(gdbRD.GetName(xx)).ToString = 1 Then
                                    frmMain.tlsMenuBtn52.Enabled = True
                                End If
                                If gdbRD(gdbRD.GetName(xx)).ToString = 8 Then
                                    frmMain.tlsMenuBtn52.Enabled = True
                                    frmMain.tlsMenuBtn52.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(10) = CIntSafty(gdbRD(gdbRD.GetName(xx)).ToString)
                            Case "mcintPhaseCalcDuct"
                                If gdbRD(gdbRD.GetName(xx)).ToString = 1 Then
                                    frmMain.tlsMenuBtn53.Enabled = True '判定
                                    frmMain.tlsMenuBtn8.Enabled = True '換気
                                End If
                                If gdbRD(gdbRD.GetName(xx)).ToString = 8 Then
                                    frmMain.tlsMenuBtn53.Enabled = True
                                    frmMain.tlsMenuBtn53.ForeColor = Color.Red
                                    frmMain.tlsMenuBtn8.Enabled = True
                                    frmMain.tlsMenuBtn8.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(11) = CIntSafty(gdbRD(gdbRD.GetName(xx)).ToString)
                                '15は 自由設計
                                If gdbRD(gdbRD.GetName(xx)).ToString = 1 Then
                                    gtblPhaseFlg(14) = 1
                                End If
                                If gdbRD(gdbRD.GetName(xx)).ToString = 8 Then
                                    gtblPhaseFlg(14) = 8
                                End If
                            Case "mcintPhaseEdit1"
                                If gdbRD(gdbRD.GetName(xx)).ToString = 1 Then
                                    frmMain.tlsMenuBtn6.Enabled = True
                                End If
                                If gdbRD(gdbRD.GetName(xx)).ToString = 8 Then
                                    frmMain.tlsMenuBtn6.Enabled = True
                                    frmMain.tlsMenuBtn6.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(12) = CIntSafty(gdbRD(gdbRD.GetName(xx)).ToString)
                            Case "mcintPhaseEdit2"
                                If gdbRD(gdbRD.GetName(xx)).ToString = 1 Then
                                    frmMain.tlsMenuBtn7.Enabled = True
                                End If
                                If gdbRD(gdbRD.GetName(xx)).ToString = 8 Then
                                    frmMain.tlsMenuBtn7.Enabled = True
                                    frmMain.tlsMenuBtn7.ForeColor = Color.Red
                                End If
                                gtblPhaseFlg(13) = CIntSafty(gdbRD(gdbRD.GetName(xx)).ToString)
                        End Select
                    Next xx
                    ' Closing here happens only when rows existed; the Finally block closes the
                    ' reader on the empty-table and exception paths.
                    gdbRD.Close()
                End If

            Catch ex As Exception

            Finally
                ' Any exception from the query or the reading is swallowed, leaving buttons and
                ' flags as set so far. The IsClosed check avoids closing a reader that was already
                ' closed above.
                If gdbRD IsNot Nothing AndAlso Not gdbRD.IsClosed Then gdbRD.Close()
            End Try

        End If

        ' Captions and tooltips are set for every job number, whether or not tblPhase was read.
        frmMain.tlsMenuBtn5.Text = "[簡易設計]" & vbCrLf & "機器設定"
        frmMain.tlsMenuBtn51.Text = "[自由設計]" & vbCrLf & "プランニング"
        frmMain.tlsMenuBtn52.Text = "[自由設計]" & vbCrLf & "換気計算詳細"
        frmMain.tlsMenuBtn53.Text = "[自由設計]" & vbCrLf & "換気計算判定"

        frmMain.tlsMenuBtn5.ToolTipText = "[簡易設計]" & vbCrLf & "機器設定"
        frmMain.tlsMenuBtn51.ToolTipText = "[自由設計]" & vbCrLf & "プランニング"
        frmMain.tlsMenuBtn52.ToolTipText = "[自由設計]" & vbCrLf & "換気計算詳細"
        frmMain.tlsMenuBtn53.ToolTipText = "[自由設計]" & vbCrLf & "換気計算判定"

        frmMain.tlsMenuBtn6.Text = "申請用" & vbCrLf & "プラン図"
        frmMain.tlsMenuBtn7.Text = "客先用" & vbCrLf & "プラン図"

        frmMain.tlsMenuBtn6.ToolTipText = "申請用" & vbCrLf & "プラン図"
        frmMain.tlsMenuBtn7.ToolTipText = "客先用" & vbCrLf & "プラン図"
        ' Plan 80 keeps the three free-design captions and blanks the simple-design one; any other
        ' plan blanks the free-design captions instead. Only text is cleared, so a blanked button
        ' can still be enabled by its phase status.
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
    ''' Despite its name this is a ProfessionalColorTable, not a renderer. MenuSet passes it to
    ''' ToolStripProfessionalRenderer, which reads these overridden properties for the gradient
    ''' colours and takes every colour not overridden from the base table.
    ''' </summary>
    Public Class CustomProfessionalRenderer
        Inherits ProfessionalColorTable
        ' ToolStrip の淡色のグラデーション開始色
        Public Overrides ReadOnly Property ToolStripGradientBegin() As Color
            Get
                ' The toolbar background runs from AliceBlue through LightBlue to CornflowerBlue,
                ' and the panel behind it runs from Salmon to Orange.
                Return Color.AliceBlue
            End Get
        End Property
        ' ToolStrip の淡色のグラデーション中間色
        Public Overrides ReadOnly Property ToolStripGradientMiddle() As Color
            Get
                Return Color.LightBlue
            End Get
        End Property
        ' ToolStrip の淡色のグラデーション終了色
        Public Overrides ReadOnly Property ToolStripGradientEnd() As Color
            Get
                Return Color.CornflowerBlue
            End Get
        End Property
        ' ToolStripPanel の淡いグラデーションの開始色
        Public Overrides ReadOnly Property ToolStripPanelGradientBegin() As Color
            Get
                Return Color.Salmon
            End Get
        End Property
        ' ToolStripPanel の淡いグラデーション終了色
        Public Overrides ReadOnly Property ToolStripPanelGradientEnd() As Color
            Get
                Return Color.Orange
            End Get
        End Property
        ' ボタンの押されている状態のグラデーション開始色
        Public Overrides ReadOnly Property ButtonPressedGradientBegin() As Color
            Get
                Return Color.Wheat
            End Get
        End Property
        ' ボタンの押されている状態のグラデーション中間色
        Public Overrides ReadOnly Property ButtonPressedGradientMiddle() As Color
            Get
                ' Pressed buttons fade from Wheat into Orange, while selected buttons stay a flat
                ' Wheat because all three of their stops match.
                Return Color.Orange
            End Get
        End Property
        ' ボタンの押されている状態のグラデーション終了色
        Public Overrides ReadOnly Property ButtonPressedGradientEnd() As Color
            Get
                Return Color.Orange
            End Get
        End Property
        ' ボタンの選択されている状態のグラデーション開始色
        Public Overrides ReadOnly Property ButtonSelectedGradientBegin() As Color
            Get
                Return Color.Wheat
            End Get
        End Property
        ' ボタンの選択されている状態のグラデーション中間色
        Public Overrides ReadOnly Property ButtonSelectedGradientMiddle() As Color
            Get
                Return Color.Wheat

            End Get
        End Property
        ' ボタンの選択されている状態のグラデーション終了色
        Public Overrides ReadOnly Property ButtonSelectedGradientEnd() As Color
            Get
                Return Color.Wheat
            End Get
        End Property
        ' ボタンのチェックされている状態のグラデーション開始色
        Public Overrides ReadOnly Property ButtonCheckedGradientBegin() As Color
            Get
                Return Color.Wheat
            End Get
        End Property
        ' ボタンのチェックされている状態のグラデーション中間色
        Public Overrides ReadOnly Property ButtonCheckedGradientMiddle() As Color
            Get
                ' Checked buttons run from Wheat through LightBlue to Orange, a true three-colour
                ' gradient, unlike the pressed and selected states.
                Return Color.LightBlue
            End Get
        End Property
        ' ボタンのチェックされている状態のグラデーション終了色
        Public Overrides ReadOnly Property ButtonCheckedGradientEnd() As Color
            Get
                Return Color.Orange
            End Get
        End Property
    End Class
End Module
