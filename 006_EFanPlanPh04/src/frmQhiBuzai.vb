Option Strict Off
Option Explicit On
''' <summary>
''' 部材選定(ｴﾙﾎﾞ、延長ﾊﾟｲﾌﾟ) of a Q-hi kitchen unit: how many of each fitting, packed into the eight-digit code that
''' frmHinban.cmdQhiBu.Tag carries to the row (flexSelect 42 / flexOther 23) and UpdateQhiDuct turns into tblBuzai
''' rows. The code and the duct case are those of 007's frmPropD_QC: digit 1 FY-PIW04 + 1, 2 FY-ETH04, 3 FY-ETV04,
''' 4-5 FY-PW041, 6 FY-PW042, 7 FY-PFW04, 8 the shutter FY-MWP04; the case holds 10 places (6 with one elbow, 2 with
''' two), the shutter takes 2, FY-PW041 one, FY-PW042 two, FY-PFW04 four, and FY-PIW04 stays below FY-PW042.
''' </summary>
Public Class frmQhiBuzai
    Inherits System.Windows.Forms.Form
    Private ReadOnly mstrHinban() As String = {"FY-PIW04", "FY-ETH04", "FY-ETV04", "FY-PW041", "FY-PW042", "FY-PFW04", "FY-MWP04"}
    Private ReadOnly mintMax() As Short = {4, 2, 2, 10, 5, 2, 1}
    Friend cboNum(6) As System.Windows.Forms.ComboBox
    Friend WithEvents OK_Button As New System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As New System.Windows.Forms.Button

    Public Sub New()
        Dim i, n As Short
        Me.Text = "部材選定(ｴﾙﾎﾞ、延長ﾊﾟｲﾌﾟ)"
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MaximizeBox = False : Me.MinimizeBox = False
        Me.ClientSize = New System.Drawing.Size(420, 60 + 30 * 7)
        For i = 0 To 6
            Dim lbl As New System.Windows.Forms.Label
            lbl.SetBounds(12, 15 + 30 * i, 280, 20)
            lbl.Text = mstrHinban(i) & "  " & SetHinmei(mstrHinban(i))
            cboNum(i) = New System.Windows.Forms.ComboBox
            cboNum(i).SetBounds(300, 12 + 30 * i, 108, 20)
            cboNum(i).DropDownStyle = ComboBoxStyle.DropDownList
            If i = 6 Then
                cboNum(i).Items.AddRange(New Object() {"使用しない", "使用する"})
            Else
                For n = 0 To mintMax(i)
                    cboNum(i).Items.Add(CStr(n))
                Next n
            End If
            Me.Controls.Add(lbl)
            Me.Controls.Add(cboNum(i))
        Next i
        OK_Button.SetBounds(196, 22 + 30 * 7, 100, 28) : OK_Button.Text = "OK"
        Cancel_Button.SetBounds(308, 22 + 30 * 7, 100, 28) : Cancel_Button.Text = "キャンセル"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {OK_Button, Cancel_Button})
        Me.CancelButton = Cancel_Button
    End Sub

    ' The row's code (cmdQhiBu.Tag; a seven-digit one as its eighth digit 0, as frmPropD_QC reads it).
    Private Sub frmQhiBuzai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strCode As String = Trim(Str(CLngSafty(CStr(frmHinban.cmdQhiBu.Tag))))
        Dim i As Short
        If CLngSafty(strCode) < 10 Then strCode = "10000000"
        If Len(strCode) = 7 Then strCode = strCode & "0"
        Dim intNum() As Short = {CIntSafty(Mid(strCode, 1, 1)) - 1, CIntSafty(Mid(strCode, 2, 1)), CIntSafty(Mid(strCode, 3, 1)),
                                 CIntSafty(Mid(strCode, 4, 2)), CIntSafty(Mid(strCode, 6, 1)), CIntSafty(Mid(strCode, 7, 1)), CIntSafty(Mid(strCode, 8, 1))}
        For i = 0 To 6
            If intNum(i) >= 0 And intNum(i) < cboNum(i).Items.Count Then cboNum(i).SelectedIndex = intNum(i) Else cboNum(i).SelectedIndex = 0
        Next i
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim n(6) As Short
        Dim i, intCase As Short
        For i = 0 To 6
            n(i) = cboNum(i).SelectedIndex
        Next i
        If n(1) + n(2) > 2 Then
            MsgBox("エルボは2個までです。", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        intCase = Choose(n(1) + n(2) + 1, 10, 6, 2) - n(6) * 2
        If n(3) + n(4) * 2 + n(5) * 4 > intCase Or (n(0) > 0 And n(0) > n(4) - 1) Then
            MsgBox("設定できるダクト長さは、10m相当長までです。" & vbCrLf & " ※電動シャッターは、2m相当長です。" & vbCrLf & " ※1曲りにつき、4m相当長です。" & vbCrLf & " ※ﾌﾚｷｼﾌﾞﾙ継手は1本につき、4m相当長です。", MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        End If
        frmHinban.cmdQhiBu.Tag = (n(0) + 1) * 10000000 + n(1) * 1000000 + n(2) * 100000 + n(3) * 1000 + n(4) * 100 + n(5) * 10 + n(6)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
