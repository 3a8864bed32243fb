' Shows a dialog where the user types text to paste and picks its size, color and style, and
' previews the color and style on the text box itself. Before showing the form, the caller sets
' SelectFont, FontHeight_Set, strFontColorName and intFontStyle. On OK, the text and the chosen
' settings are read back from strStrings, lngFontHeight, strFontColorName and intFontStyle. Load
' sets Tag to "Initialize", and the first Activated fills the radio-button arrays, restores the
' choices and then sets Tag to "Start". The CheckedChanged handlers do nothing before that, so the
' checks made during setup trigger no preview.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Friend Class frmTextPaste
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Result text, set by the paste button and always ending in CR LF.
	''' </summary>
	Public strStrings As String
	Public lngFontHeight As Integer
	''' <summary>
	''' Filled from the designer buttons on first activation; indexes 0 to 3 stand for sizes 3 to 6
	''' and index 4 is the custom size typed in txtFontHeight.
	''' </summary>
	Public optHeight(4) As System.Windows.Forms.RadioButton
	Public optColor(3) As System.Windows.Forms.RadioButton
	Public optStyle(3) As System.Windows.Forms.RadioButton
	
	Public SelectFont As Short = 1
	Public FontHeight_Set As Single
	''' <summary>
	''' Read on open to preselect a color and overwritten on OK; only "Red", "Blue" and "Magenta"
	''' are recognized, and anything else falls back to Black.
	''' </summary>
	Public strFontColorName As String = "Black"
	''' <summary>
	''' In the preview, 0 takes txtDummy's font style, 1 is italic, 2 is bold and 3 is bold italic.
	''' </summary>
	Public intFontStyle As Short = 0
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	
	Private Sub cmdPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPaste.Click
        '貼り付け
        If VB.Right(Me.txtStrings.Text, 2) <> Chr(13) & Chr(10) Then
            strStrings = Me.txtStrings.Text & Chr(13) & Chr(10)
        Else
            strStrings = Me.txtStrings.Text
        End If
        
        '文字の大きさを取得
        If Me.optHeight(0).Checked = True Then
            lngFontHeight = 3
        ElseIf Me.optHeight(1).Checked = True Then 
            lngFontHeight = 4
        ElseIf Me.optHeight(2).Checked = True Then 
            lngFontHeight = 5
        ElseIf Me.optHeight(3).Checked = True Then 
            lngFontHeight = 6
        ElseIf Me.optHeight(4).Checked = True Then 
            lngFontHeight = CLngSafty((txtFontHeight.Text))
        End If
        
        '補正
        If lngFontHeight <= 0 Then
            MsgBox("大きさを指定して下さい。",  MsgBoxStyle.Exclamation, My.Application.Info.Title)
            Me.txtFontHeight.Focus()
            Exit Sub
        End If
        
        '文字の色を取得
        If Me.optColor(0).Checked = True Then
            strFontColorName = "Black"
        ElseIf Me.optColor(1).Checked = True Then 
            strFontColorName = "Red"
        ElseIf Me.optColor(2).Checked = True Then 
            strFontColorName = "Blue"
        ElseIf Me.optColor(3).Checked = True Then 
            strFontColorName = "Magenta"
        End If
        
        '文字のスタイルを取得
        If Me.optStyle(0).Checked = True Then
            intFontStyle = 0
        ElseIf Me.optStyle(1).Checked = True Then 
            intFontStyle = 1
        ElseIf Me.optStyle(2).Checked = True Then 
            intFontStyle = 2
        ElseIf Me.optStyle(3).Checked = True Then 
            intFontStyle = 3
        End If
        
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        
    End Sub
	
	Private Sub optHeight_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optHeight_0.CheckedChanged, optHeight_1.CheckedChanged, optHeight_2.CheckedChanged, optHeight_3.CheckedChanged, optHeight_4.CheckedChanged
		If Me.Tag <> "Start" Then Exit Sub
		
		' CheckedChanged also fires for the button being unchecked; acting only on the newly
		' checked one means the box follows the final selection.
		If eventSender.Checked Then
			If Me.optHeight(4).Checked = True Then txtFontHeight.Enabled = True Else txtFontHeight.Enabled = False
		End If
	End Sub

    Private Sub txtFontHeight_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFontHeight.Enter
        SelectText(txtFontHeight)
    End Sub
	
	Private Sub frmTextPaste_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		
		Const conStrSearch_End As String = Chr(13) & Chr(10) & Chr(13) & Chr(10)
		Dim intFindPoint As Short
		Dim i As Short
		
        ' Activated fires each time the form regains focus; because Tag becomes "Start" further
        ' down, this setup runs only on the first activation.
        If Me.Tag = "Initialize" Then
            
            '文字の大きさを初期化
            optHeight(0) = optHeight_0
            optHeight(1) = optHeight_1
            optHeight(2) = optHeight_2
            optHeight(3) = optHeight_3
            optHeight(4) = optHeight_4
            
            '文字の大きさを選択
            Select Case SelectFont - 3
                Case 0
                    optHeight(0).Checked = True
                Case 1
                    optHeight(1).Checked = True
                Case 2
                    optHeight(2).Checked = True
                Case 3
                    optHeight(3).Checked = True
                Case Else
                    optHeight(4).Checked = True
                    txtFontHeight.Text = FontHeight_Set
            End Select
            
            '検索文字列を検索して、見つかった場合は
            intFindPoint = CShort(txtStrings.Text.LastIndexOf(conStrSearch_End))
            If intFindPoint > 0 And intFindPoint = txtStrings.Text.Length - 4 Then
                Me.txtStrings.Text = VB.Left(txtStrings.Text, intFindPoint + 2)
            End If
            ' Leaves the caret at the end of the text with nothing selected.
            txtStrings.SelectionLength = 0
            txtStrings.SelectionStart = txtStrings.TextLength
            
            '文字の色を初期化
            i = 0
            optColor(0) = optColor_0
            optColor(1) = optColor_1
            optColor(2) = optColor_2
            optColor(3) = optColor_3
            
            '文字の色を選択
            Select Case strFontColorName
                Case "Red"
                    optColor(1).Checked = True
                    i = 1
                Case "Blue"
                    optColor(2).Checked = True
                    i = 2
                Case "Magenta"
                    optColor(3).Checked = True
                    i = 3
                Case Else
                    optColor(0).Checked = True
                    i = 0
            End Select
            
            '文字のスタイルを初期化
            optStyle(0) = optStyle_0
            optStyle(1) = optStyle_1
            optStyle(2) = optStyle_2
            optStyle(3) = optStyle_3
            
            '文字のスタイルを選択
            If intFontStyle > 3 Then intFontStyle = 0
            optStyle(intFontStyle).Checked = True
            
            ' From here on the handlers react; the direct calls below apply the preview once,
            ' because the Checked changes above were ignored while Tag was still "Initialize".
            Me.Tag = "Start"
            
            '初期表示
            optColor_0_CheckedChanged(optColor(i), New System.EventArgs())
            optStyle_0_CheckedChanged(optStyle(intFontStyle), New System.EventArgs())
            txtFontHeight.Enabled = optHeight(4).Checked
        End If
    End Sub

	
	Private Sub frmTextPaste_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Tag = "Initialize"
	End Sub
	
	Public Sub InitilizeControls()
		
	End Sub
	
	Private Sub optColor_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optColor_0.CheckedChanged, optColor_1.CheckedChanged, optColor_2.CheckedChanged, optColor_3.CheckedChanged
		Dim lngIndex As Short
		
        lngIndex = 0
        If Me.Tag <> "Start" Then Exit Sub
        
        ' Scans for the first checked button instead of using the sender, so the result is the
        ' same whichever button raised the event.
        For intDummy As Short = 0 To optColor.GetUpperBound(0)
            If optColor(intDummy).Checked = True Then
                lngIndex = intDummy
                Exit For
            End If
        Next intDummy
        
        ' Indexes 0 to 3 match the names Black, Red, Blue and Magenta that the paste button
        ' stores.
        Select Case lngIndex
            Case 0
                txtStrings.ForeColor = System.Drawing.Color.Black
            Case 1
                txtStrings.ForeColor = System.Drawing.Color.Red
            Case 2
                txtStrings.ForeColor = System.Drawing.Color.Blue
            Case 3
                txtStrings.ForeColor = System.Drawing.Color.Magenta
        End Select
                
	End Sub
	
	Private Sub optStyle_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStyle_0.CheckedChanged, optStyle_1.CheckedChanged, optStyle_2.CheckedChanged, optStyle_3.CheckedChanged
		Dim lngIndex As Short
		
        lngIndex = 0
        If Me.Tag <> "Start" Then Exit Sub
        
        For intDummy As Short = 0 To optStyle.GetUpperBound(0)
            If optStyle(intDummy).Checked = True Then
                lngIndex = intDummy
                Exit For
            End If
        Next intDummy
        
        Select Case lngIndex
            Case 0
                ' Keeps the name and size and takes the style from txtDummy's font.
                txtStrings.Font = New System.Drawing.Font(txtStrings.Font.Name, txtStrings.Font.Size, txtDummy.Font.Style)
            Case 1
                txtStrings.Font = New System.Drawing.Font(txtStrings.Font.Name, txtStrings.Font.Size, System.Drawing.FontStyle.Italic)
            Case 2
                txtStrings.Font = New System.Drawing.Font(txtStrings.Font.Name, txtStrings.Font.Size, System.Drawing.FontStyle.Bold)
            Case 3
                ' Builds an italic font first, then ORs Bold into that new font's style to get
                ' bold italic.
                txtStrings.Font = New System.Drawing.Font(txtStrings.Font.Name, txtStrings.Font.Size, System.Drawing.FontStyle.Italic)
                txtStrings.Font = New System.Drawing.Font(txtStrings.Font.Name, txtStrings.Font.Size, txtStrings.Font.Style Or System.Drawing.FontStyle.Bold)
        End Select
	End Sub
End Class
