' Lets the user pick a colour and a style in a dialog built entirely in code. The constructor
' creates two groups of four option buttons, and Load checks the buttons that match the public
' fields. OK writes the checked buttons back to those fields, while Cancel leaves the fields
' unchanged.
Option Strict Off
Option Explicit On

''' <summary>
''' 文字色・文字スタイルの指定 (frmSyoki/frmEdit の 変更 から): the colour (Black, Red, Blue, Magenta) and
''' the style (0 標準, 1 斜体, 2 太字, 3 太字斜体) of one remark line. The caller sets strFontColorName and
''' intFontStyle, shows the dialog and reads them back after OK.
''' </summary>
Public Class frmFontStyle
    Inherits System.Windows.Forms.Form

    Public strFontColorName As String = "Black"
    Public intFontStyle As Short = 0

    Private ReadOnly optColor() As RadioButton
    Private ReadOnly optStyle() As RadioButton
    ''' <summary>
    ''' The position in this array matches the colour button index, and the style button index is
    ''' the style value itself.
    ''' </summary>
    Private ReadOnly mstrColors() As String = {"Black", "Red", "Blue", "Magenta"}

    Public Sub New()
        Dim strColorText() As String = {"黒", "赤", "青", "マゼンタ"}
        Dim strStyleText() As String = {"標準", "斜体", "太字", "太字斜体"}
        Dim i As Integer
        Me.Text = "文字色・スタイル"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(300, 190)
        Dim fraColor As New GroupBox With {.Text = "文字色", .Location = New Point(10, 8), .Size = New Size(135, 135)}
        Dim fraStyle As New GroupBox With {.Text = "スタイル", .Location = New Point(155, 8), .Size = New Size(135, 135)}
        ReDim optColor(3)
        ReDim optStyle(3)
        For i = 0 To 3
            ' Each colour option is drawn in its own colour, taken from the same name that is
            ' returned.
            optColor(i) = New RadioButton With {.Text = strColorText(i), .Location = New Point(12, 22 + i * 26), .AutoSize = True,
                .ForeColor = Color.FromName(mstrColors(i))}
            fraColor.Controls.Add(optColor(i))
            optStyle(i) = New RadioButton With {.Text = strStyleText(i), .Location = New Point(12, 22 + i * 26), .AutoSize = True}
            fraStyle.Controls.Add(optStyle(i))
        Next
        ' DialogResult closes the dialog, while the Click handler copies the choices back first.
        Dim cmdOK As New Button With {.Text = "OK", .Location = New Point(120, 152), .Size = New Size(80, 28), .DialogResult = DialogResult.OK}
        Dim cmdCancel As New Button With {.Text = "ｷｬﾝｾﾙ", .Location = New Point(210, 152), .Size = New Size(80, 28), .DialogResult = DialogResult.Cancel}
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
        Me.Controls.AddRange(New Control() {fraColor, fraStyle, cmdOK, cmdCancel})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        ' The buttons are set in Load rather than here, because the caller assigns the fields
        ' after construction.
        AddHandler Me.Load, AddressOf frmFontStyle_Load
    End Sub

    Private Sub frmFontStyle_Load(ByVal sender As Object, ByVal e As EventArgs)
        ' An unknown name, such as "Green", gives -1 and falls back to Black at index 0.
        Dim i As Integer = Array.IndexOf(mstrColors, strFontColorName)
        optColor(If(i < 0, 0, i)).Checked = True
        ' A style outside 0 to 3, such as 5, shows as 標準.
        optStyle(If(intFontStyle < 0 Or intFontStyle > 3, 0, intFontStyle)).Checked = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer
        For i = 0 To 3
            ' Option buttons in the same group box exclude each other, so at most one colour and
            ' one style match.
            If optColor(i).Checked Then strFontColorName = mstrColors(i)
            If optStyle(i).Checked Then intFontStyle = CShort(i)
        Next
    End Sub
End Class
