<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMituSitei
    Inherits System.Windows.Forms.Form

    'Form はコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.fraHako = New System.Windows.Forms.GroupBox
        Me.optHako_0 = New System.Windows.Forms.RadioButton
        Me.optHako_1 = New System.Windows.Forms.RadioButton
        Me.optHako_2 = New System.Windows.Forms.RadioButton
        Me.dtpHako = New System.Windows.Forms.DateTimePicker
        Me.chkTeisyutu = New System.Windows.Forms.CheckBox
        Me.chkKenmei = New System.Windows.Forms.CheckBox
        Me.chkTaxDisp = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.fraHako.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraHako
        '
        Me.fraHako.Controls.Add(Me.optHako_0)
        Me.fraHako.Controls.Add(Me.optHako_1)
        Me.fraHako.Controls.Add(Me.optHako_2)
        Me.fraHako.Controls.Add(Me.dtpHako)
        Me.fraHako.Location = New System.Drawing.Point(12, 12)
        Me.fraHako.Name = "fraHako"
        Me.fraHako.Size = New System.Drawing.Size(376, 104)
        Me.fraHako.TabIndex = 0
        Me.fraHako.TabStop = False
        Me.fraHako.Text = "【作成日】"
        '
        'optHako_0
        '
        Me.optHako_0.Location = New System.Drawing.Point(16, 20)
        Me.optHako_0.Name = "optHako_0"
        Me.optHako_0.Size = New System.Drawing.Size(200, 20)
        Me.optHako_0.TabIndex = 0
        Me.optHako_0.Text = "印刷する日"
        '
        'optHako_1
        '
        Me.optHako_1.Location = New System.Drawing.Point(16, 44)
        Me.optHako_1.Name = "optHako_1"
        Me.optHako_1.Size = New System.Drawing.Size(200, 20)
        Me.optHako_1.TabIndex = 1
        Me.optHako_1.Text = "空欄（年月日のみ）"
        '
        'optHako_2
        '
        Me.optHako_2.Location = New System.Drawing.Point(16, 68)
        Me.optHako_2.Name = "optHako_2"
        Me.optHako_2.Size = New System.Drawing.Size(120, 20)
        Me.optHako_2.TabIndex = 2
        Me.optHako_2.Text = "日付を指定"
        '
        'dtpHako
        '
        Me.dtpHako.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpHako.CustomFormat = "yyyy年MM月dd日"
        Me.dtpHako.Location = New System.Drawing.Point(140, 66)
        Me.dtpHako.Name = "dtpHako"
        Me.dtpHako.Size = New System.Drawing.Size(160, 23)
        Me.dtpHako.TabIndex = 3
        '
        'chkTeisyutu
        '
        Me.chkTeisyutu.Location = New System.Drawing.Point(28, 128)
        Me.chkTeisyutu.Name = "chkTeisyutu"
        Me.chkTeisyutu.Size = New System.Drawing.Size(340, 20)
        Me.chkTeisyutu.TabIndex = 1
        Me.chkTeisyutu.Text = "提出先名を印字しない（１部のみ）"
        '
        'chkKenmei
        '
        Me.chkKenmei.Location = New System.Drawing.Point(28, 154)
        Me.chkKenmei.Name = "chkKenmei"
        Me.chkKenmei.Size = New System.Drawing.Size(340, 20)
        Me.chkKenmei.TabIndex = 2
        Me.chkKenmei.Text = "件名を印字しない"
        '
        'chkTaxDisp
        '
        Me.chkTaxDisp.Location = New System.Drawing.Point(28, 180)
        Me.chkTaxDisp.Name = "chkTaxDisp"
        Me.chkTaxDisp.Size = New System.Drawing.Size(340, 20)
        Me.chkTaxDisp.TabIndex = 3
        Me.chkTaxDisp.Text = "税率の注記（税込）を印字する"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(204, 214)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 28)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "了解"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(300, 214)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 28)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "キャンセル"
        '
        'frmMituSitei
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(400, 254)
        Me.Controls.Add(Me.fraHako)
        Me.Controls.Add(Me.chkTeisyutu)
        Me.Controls.Add(Me.chkKenmei)
        Me.Controls.Add(Me.chkTaxDisp)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMituSitei"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "見積書印刷指定"
        Me.fraHako.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fraHako As System.Windows.Forms.GroupBox
    Friend WithEvents optHako_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optHako_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optHako_2 As System.Windows.Forms.RadioButton
    Friend WithEvents dtpHako As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkTeisyutu As System.Windows.Forms.CheckBox
    Friend WithEvents chkKenmei As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaxDisp As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
