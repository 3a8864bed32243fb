''' <summary>
''' A dialog for choosing two image files to combine, with a scaled preview of each and two option
''' pairs: scale handling and horizontal or vertical layout. Load tags the form and calls
''' InitiailizeControl, which gathers the designer controls into arrays and records the preview's
''' starting size. Both file buttons share one handler that writes the path into the matching text
''' box and then calls FileDisp. On confirmed OK the file names and option choices are copied into
''' fields of frmComp. Choosing a file or moving the dialog forces frmComp.LEADMain to repaint.
''' </summary>
Public Class DiaSelect
    Private cmdFileOpen(1) As System.Windows.Forms.Button
    Private txtFileName(1) As System.Windows.Forms.TextBox
    Private LEAD(1) As AxTalsaZa.AxLEAD

    Private optRatio(1) As RadioButton
    Private optLocate(1) As RadioButton

    ''' <summary>
    ''' Taken from LEAD_0 before any image is loaded. FileDisp resets a preview to this size before
    ''' each fit, so a second file is fitted to the original box and not to a box an earlier image
    ''' had shrunk.
    ''' </summary>
    Private mBaseWidth As Short
    Private mBaseHeight As Short

    Private Sub InitiailizeControl()
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        cmdFileOpen(0) = cmdFileOpen_0
        cmdFileOpen(1) = cmdFileOpen_1
        txtFileName(0) = txtFileName_0
        txtFileName(1) = txtFileName_1
        LEAD(0) = LEAD_0
        LEAD(1) = LEAD_1

        optRatio(0) = optRatio_0
        optRatio(1) = optRatio_1
        optLocate(0) = optLocate_0
        optLocate(0) = optLocate_1

        ' This must run before FileDisp is first called. LEAD_0's size serves as the box for both
        ' previews.
        mBaseWidth = LEAD_0.Width
        mBaseHeight = LEAD_0.Height


        With Me
            .KeyPreview = True

        End With

        Dim nMode As Short
        nMode = 2
        ' Each preview control gets the same two UnlockSupport calls, mode 2 and then mode 1.
        LEAD(0).UnlockSupport(nMode, "<LEAD_UNLOCK_KEY_1>")
        LEAD(1).UnlockSupport(nMode, "<LEAD_UNLOCK_KEY_1>")

        nMode = 1
        LEAD(0).UnlockSupport(nMode, "<LEAD_UNLOCK_KEY_2>")
        LEAD(1).UnlockSupport(nMode, "<LEAD_UNLOCK_KEY_2>")


        ' Unless the user changes it, this default makes OK store gRatioMode = 1.
        optRatio_1.Checked = True
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim Msg As String
        Msg = ""

        ' Trim makes a whitespace-only path count as empty. When both are empty, only drawing 1 is
        ' reported.
        If Trim(txtFileName(0).Text) = "" Or Trim(txtFileName(1).Text) = "" Then
            If Trim(txtFileName(0).Text) = "" Then
                Msg = "合成用図面１が正常に読み込まれていません｡"
            Else
                If Trim(txtFileName(1).Text) = "" Then
                    Msg = "合成用図面２が正常に読み込まれていません｡"
                End If
            End If
            MsgBox(Msg, MsgBoxStyle.Information, Me.Text)
            Exit Sub

        End If

        ' These values are stored before the confirmation prompt, so they stay set on frmComp even
        ' if the user answers No and the dialog remains open.
        frmComp.gFileName0 = txtFileName(0).Text
        frmComp.gFileName1 = txtFileName(1).Text

        ' Option _0 checked maps to 0 and anything else to 1. The summary message below tests the
        ' same buttons, so the two blocks must stay in step.
        If optRatio_0.Checked = True Then
            frmComp.gRatioMode = 0
        Else
            frmComp.gRatioMode = 1
        End If

        If optLocate_0.Checked = True Then
            frmComp.gLayPtnMode = 0
        Else
            frmComp.gLayPtnMode = 1
        End If

        Msg = "以下の条件で 図面を合成します｡" & vbCrLf _
           & "  よろしいですか？" & vbCrLf & vbCrLf
        If optRatio_0.Checked = True Then
            Msg = Msg & "　・縮尺同じ" & vbCrLf
        Else
            Msg = Msg & "　・縮尺調整する" & vbCrLf
        End If

        If optLocate_0.Checked = True Then
            Msg = Msg & "　・横方向に合成"
        Else
            Msg = Msg & "　・縦方向に合成"
        End If

        If MsgBox(Msg, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Me.Text) _
                           = MsgBoxResult.No Then
            Exit Sub
        End If

        ' DialogResult becomes OK only after the user answers Yes.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The index comes from the sender's Name through late binding. A name other than these two
    ''' leaves FormIndex at its default of 0.
    ''' </summary>
    Private Sub cmdFile_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFileOpen_0.Click, cmdFileOpen_1.Click
        Dim FormIndex As Short
        Dim FileOpenFlg As Boolean
        Dim ControlName As String = sender.name

        Select Case ControlName
            Case "cmdFileOpen_0"
                FormIndex = 0
            Case "cmdFileOpen_1"
                FormIndex = 1
        End Select

        FileOpenFlg = False
        With OpenFileDialog1
            .CheckPathExists = True ' ファイル名にパス情報が含まれない場合、エラーにする
            .ShowReadOnly = False ' 読込専用ファイルを開くチェックボックスは表示しない
            .RestoreDirectory = False ' ダイアログを閉じる時ディレクトリを戻さない
            .FileName = "" ' ファイル名
            .Filter = "画像ﾌｧｲﾙ（*.bmp;*.jpg;*.jpeg;*.tif;*.png;*.gif)|*.bmp;*.jpg;*.jpeg;*.tif;*.png;*.gif"
            ' Errors here are ignored, so a bad or unset gIni.strImageFolder still lets the dialog
            ' open.
            On Error Resume Next
            .InitialDirectory = gIni.strImageFolder
            On Error GoTo 0
            On Error Resume Next
            If .ShowDialog() = DialogResult.OK Then
                txtFileName(FormIndex).Text = .FileName
                ' Putting the caret at the end keeps the file-name part of a long path in view.
                txtFileName(FormIndex).SelectionStart = Len(txtFileName(FormIndex).Text)
                FileOpenFlg = True
            Else
                FileOpenFlg = False
            End If
            On Error GoTo 0
        End With

        If FileOpenFlg = True Then
            FileDisp(FormIndex)
        End If
        ' This repaint runs whether or not a file was chosen.
        frmComp.LEADMain.ForceRepaint()

    End Sub

    Private Sub DiaSelect_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Load sets Tag to "Initialize", so gstrLeadCary is set only on the first activation.
        If Me.Tag = "Initialize" Then
            Me.Tag = ""
            basZumenComp.gstrLeadCary = "DiaSelect"
        End If
    End Sub

    Private Sub DiaSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Tag = "Initialize"

        InitiailizeControl()
    End Sub

    Private Sub FileDisp(ByVal Index As Short)
        Dim Height As Integer
        Dim Width As Integer
        ' 2002/01/09
        Dim BmpHeight As Long
        Dim BmpWidth As Long
        Dim MaxHeight As Long
        Dim MaxWidth As Long

        Width = mBaseWidth
        Height = mBaseHeight

        LEAD(Index).Width = Width
        LEAD(Index).Height = Height
        ' Repainting, scrolling and visibility are switched off while the image loads and the box
        ' is resized, and switched back on at the end.
        LEAD(Index).AutoRepaint = False
        LEAD(Index).AutoScroll = False
        LEAD(Index).BackErase = False
        LEAD(Index).Visible = False

        LEAD(Index).Load(txtFileName(Index).Text, 0, 0, 1)
        ' 2002/01/09
        BmpHeight = CLng(LEAD(Index).BitmapHeight)
        BmpWidth = CLng(LEAD(Index).BitmapWidth)
        MaxHeight = CLng(LEAD(Index).Height)
        MaxWidth = CLng(LEAD(Index).Width)

        ' The image is fitted inside the box while keeping its aspect ratio. For a 400x300 box and
        ' a 2000x1000 bitmap, 400*1000/2000 = 200 < 300, so the result is 400x200. For a 1000x2000
        ' bitmap, 800 ≥ 300, so the height is 300 and the width 300*1000/2000 = 150.
        If MaxWidth * BmpHeight / BmpWidth < MaxHeight Then
            LEAD(Index).Width = MaxWidth
            LEAD(Index).Height = LEAD(Index).Width * BmpHeight / BmpWidth
        Else
            LEAD(Index).Height = MaxHeight
            LEAD(Index).Width = LEAD(Index).Height * BmpWidth / BmpHeight
        End If
        ' 全体表示
        LEAD(Index).SetDstRect(0, 0, LEAD(Index).ScaleWidth, LEAD(Index).ScaleHeight)
        ' 2002/3/6
        LEAD(Index).SetDstClipRect(0, 0, LEAD(Index).ScaleWidth, LEAD(Index).ScaleHeight)

        ' This is re-enabled only after the destination and clip rectangles match the resized box.
        LEAD(Index).AutoRepaint = True
        LEAD(Index).AutoScroll = True
        LEAD(Index).Visible = True

    End Sub

    Private Sub DiaSelect_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        ' frmComp.LEADMain is repainted each time the dialog moves.
        frmComp.LEADMain.ForceRepaint()
    End Sub


End Class
