' A modal dialog that collects the text to paste, along with a character height, a color and a
' style, and returns them to the caller through public fields. SelectFont, FontHeight_Set,
' strFontColorName and intFontStyle can be set before the form is shown. The Activated handler
' fills the option-button arrays from the designer controls and checks the buttons that match
' those fields. Tag goes from "Initialize" (set in Load) to "Start", and the change handlers do
' nothing until Start. Paste writes the choices back into the fields and closes with OK. Cancel
' closes with Cancel.
Option Strict Off
Option Explicit On

Friend Class frmTextPaste
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Text returned by Paste, which always ends with a CRLF.
    ''' </summary>
    Public strStrings As String
    ''' <summary>
    ''' Set by Paste to 3, 4, 5 or 6 for the preset buttons, or to the value CLngSafty returns for
    ''' the typed height.
    ''' </summary>
    Public lngFontHeight As Integer
    ''' <summary>
    ''' These arrays stay empty until the first Activated fills them, which is why the handlers
    ''' check Tag before indexing them.
    ''' </summary>
    Public optHeight(4) As System.Windows.Forms.RadioButton
    Public optColor(3) As System.Windows.Forms.RadioButton
    Public optStyle(3) As System.Windows.Forms.RadioButton
    'FontHeight_Set    : 図面上の文字枠の高さ
    '                  : mm単位で格納
    'strFontColorName  : 選択された色の英字名
    'intFontStyle      : 選択されたスタイル区分
    '                  : 0=標準 1=斜体 2=太字 3=太字斜体
    Public SelectFont As Short = 1
    ''' <summary>
    ''' Copied into txtFontHeight only when SelectFont is not 3 to 6.
    ''' </summary>
    Public FontHeight_Set As Single
    Public strFontColorName As String = "Black"
    Public intFontStyle As Short = 0
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub
	Private Sub cmdPaste_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPaste.Click
		' For example, "ABC" becomes "ABC" plus CRLF, while text already ending in CRLF is kept as
		' it is.
		If Microsoft.VisualBasic.Right(txtStrings.Text, 2) <> vbCrLf Then
			strStrings = txtStrings.Text & vbCrLf
		Else
			strStrings = txtStrings.Text
		End If
		' If no height button is checked, lngFontHeight keeps whatever value it had before.
		If optHeight(0).Checked = True Then
			lngFontHeight = 3
		ElseIf optHeight(1).Checked = True Then 
			lngFontHeight = 4
		ElseIf optHeight(2).Checked = True Then 
			lngFontHeight = 5
		ElseIf optHeight(3).Checked = True Then 
			lngFontHeight = 6
		ElseIf optHeight(4).Checked = True Then 
			lngFontHeight = CLngSafty(txtFontHeight.Text)
		End If
		
		' A zero or negative height keeps the dialog open and moves focus to the height box for
		' correction.
		If lngFontHeight <= 0 Then
			MsgBox("大きさを指定して下さい。", MsgBoxStyle.Exclamation, My.Application.Info.Title)
			txtFontHeight.Focus()
			Exit Sub
		End If
		
		'2003/1/30 追加 ↓
        If optColor(0).Checked = True Then
            ' Activated matches these English names back to buttons, so a name not listed there
            ' falls back to Black.
            strFontColorName = "Black"
        ElseIf optColor(1).Checked = True Then
            strFontColorName = "Red"
        ElseIf optColor(2).Checked = True Then
            strFontColorName = "Blue"
        ElseIf optColor(3).Checked = True Then
            strFontColorName = "Magenta"
        End If
        '2003/1/30 追加 ↑
        '2003/2/12 追加 ↓
        If optStyle(0).Checked = True Then
            ' The stored number equals the optStyle index, and Activated uses it directly as an
            ' array index.
            intFontStyle = 0
        ElseIf optStyle(1).Checked = True Then
            intFontStyle = 1
        ElseIf optStyle(2).Checked = True Then
            intFontStyle = 2
        ElseIf optStyle(3).Checked = True Then
            intFontStyle = 3
        End If
        '2003/2/12 追加 ↑
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
	End Sub
	Private Sub optHeight_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optHeight_0.CheckedChanged, optHeight_1.CheckedChanged, optHeight_2.CheckedChanged, optHeight_3.CheckedChanged, optHeight_4.CheckedChanged
		If Me.Tag <> "Start" Then Exit Sub
		' CheckedChanged fires both for the button being cleared and for the one being set, so
		' only the newly checked button acts. The height box is enabled only for the custom
		' option.
		If eventSender.Checked Then
			If optHeight(4).Checked Then
				txtFontHeight.Enabled = True
			Else
				txtFontHeight.Enabled = False
			End If
		End If
	End Sub
    Private Sub txtFontHeight_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtFontHeight.Enter
        SelectText(txtFontHeight)
    End Sub
    Private Sub frmTextPaste_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        With Me
            ' Activated runs every time the form gains focus, so the Tag test limits this setup to
            ' the first activation after Load.
            If Me.Tag = "Initialize" Then
                Dim crlf2 As String = vbCrLf & vbCrLf
                Dim pos As Short

                'フォントの大きさ
                optHeight(0) = .optHeight_0
                optHeight(1) = .optHeight_1
                optHeight(2) = .optHeight_2
                optHeight(3) = .optHeight_3
                optHeight(4) = .optHeight_4
                ' With the default SelectFont of 1, the custom option is chosen and FontHeight_Set
                ' is shown in the box.
                Select Case SelectFont
                    Case 3
                        optHeight(0).Checked = True
                    Case 4
                        optHeight(1).Checked = True
                    Case 5
                        optHeight(2).Checked = True
                    Case 6
                        optHeight(3).Checked = True
                    Case Else
                        optHeight(4).Checked = True
                        txtFontHeight.Text = FontHeight_Set
                End Select
                ' Trims a trailing double CRLF to a single one. For example, "AB" plus CRLF plus
                ' CRLF has length 6 and pos 2, which equals 6 − 4, so Left keeps 4 characters,
                ' leaving "AB" plus CRLF. Because pos must be above 0, text that is only two CRLFs
                ' stays unchanged.
                pos = txtStrings.Text.LastIndexOf(crlf2)
                If pos > 0 And pos = txtStrings.Text.Length - 4 Then
                    txtStrings.Text = Microsoft.VisualBasic.Left(txtStrings.Text, pos + 2)
                End If
                ' Places the caret at the end of the text with nothing selected.
                txtStrings.SelectionLength = 0
                txtStrings.SelectionStart = txtStrings.TextLength
                ' Remembers which color button was checked, so its handler can be run directly
                ' below.
                Dim static_index As Short = 0
                optColor(0) = .optColor_0
                optColor(1) = .optColor_1
                optColor(2) = .optColor_2
                optColor(3) = .optColor_3
                Select Case strFontColorName
                    Case "Red"
                        optColor(1).Checked = True
                        static_index = 1
                    Case "Blue"
                        optColor(2).Checked = True
                        static_index = 2
                    Case "Magenta"
                        optColor(3).Checked = True
                        static_index = 3
                    Case Else
                        optColor(0).Checked = True
                        static_index = 0
                End Select
                '文字のスタイル
                optStyle(0) = .optStyle_0
                optStyle(1) = .optStyle_1
                optStyle(2) = .optStyle_2
                optStyle(3) = .optStyle_3
                ' Values above 3 fall back to standard style so the index stays within optStyle.
                If intFontStyle > 3 Then intFontStyle = 0
                optStyle(intFontStyle).Checked = True

                ' Start is set only after all the buttons are checked, so the handlers skip the
                ' CheckedChanged events raised during setup.
                Me.Tag = "Start"

                ' The skipped events are replayed here so the text box shows the initial color and
                ' style.
                optColor_0_CheckedChanged(optColor(static_index), New System.EventArgs())
                optStyle_0_CheckedChanged(optStyle(intFontStyle), New System.EventArgs())
            End If
        End With
    End Sub
    Private Sub frmTextPaste_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Marks the form so the next Activated performs the one-time setup.
        Me.Tag = "Initialize"
    End Sub
    Public Sub InitilizeControls()
    End Sub
    Private Sub optColor_0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optColor_0.CheckedChanged, optColor_1.CheckedChanged, optColor_2.CheckedChanged, optColor_3.CheckedChanged
        Dim index As Short = 0
        Dim i As Short = 0
        '初期化が終わるまで処理をバスする
        If Me.Tag <> "Start" Then Exit Sub
        ' The first checked button wins. If none is checked, index stays 0 and the text turns
        ' black.
        For i = 0 To optColor.GetUpperBound(0)
            If optColor(i).Checked = True Then
                index = i
                Exit For
            End If
        Next i
        Select Case index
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
    Private Sub optStyle_0_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optStyle_0.CheckedChanged, optStyle_1.CheckedChanged, optStyle_2.CheckedChanged, optStyle_3.CheckedChanged
        Dim index As Short = 0
        Dim i As Short = 0
        '初期化が終わるまで処理をバスする
        If Me.Tag <> "Start" Then Exit Sub
        For i = 0 To optStyle.GetUpperBound(0)
            If optStyle(i).Checked = True Then
                index = i
                Exit For
            End If
        Next i
        Select Case index
            Case 0 '標準
                ' Standard style takes txtDummy's font style as its baseline instead of a fixed
                ' regular style.
                txtStrings.Font = New System.Drawing.Font(txtStrings.Font.Name, txtStrings.Font.Size, txtDummy.Font.Style)
            Case 1 '斜体
                txtStrings.Font = New System.Drawing.Font(txtStrings.Font.Name, txtStrings.Font.Size, System.Drawing.FontStyle.Italic)
            Case 2 '太字
                txtStrings.Font = New System.Drawing.Font(txtStrings.Font.Name, txtStrings.Font.Size, System.Drawing.FontStyle.Bold)
            Case 3 '太字斜体
                ' Bold italic is built in two steps: italic first, then bold is ORed onto the
                ' resulting style.
                txtStrings.Font = New System.Drawing.Font(txtStrings.Font.Name, txtStrings.Font.Size, System.Drawing.FontStyle.Italic)
                txtStrings.Font = New System.Drawing.Font(txtStrings.Font.Name, txtStrings.Font.Size, txtStrings.Font.Style Or System.Drawing.FontStyle.Bold)

        End Select
    End Sub
End Class
