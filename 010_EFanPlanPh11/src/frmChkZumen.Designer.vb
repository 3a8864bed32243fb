<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChkZumen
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
        Me.fraZumen = New System.Windows.Forms.GroupBox
        Me.chkZumen_0 = New System.Windows.Forms.CheckBox
        Me.chkZumen_1 = New System.Windows.Forms.CheckBox
        Me.chkZumen_2 = New System.Windows.Forms.CheckBox
        Me.chkZumen_3 = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.fraZumen.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraZumen
        '
        Me.fraZumen.Controls.Add(Me.chkZumen_0)
        Me.fraZumen.Controls.Add(Me.chkZumen_1)
        Me.fraZumen.Controls.Add(Me.chkZumen_2)
        Me.fraZumen.Controls.Add(Me.chkZumen_3)
        Me.fraZumen.Location = New System.Drawing.Point(12, 12)
        Me.fraZumen.Name = "fraZumen"
        Me.fraZumen.Size = New System.Drawing.Size(376, 60)
        Me.fraZumen.TabIndex = 0
        Me.fraZumen.TabStop = False
        Me.fraZumen.Text = "【対象図面】"
        '
        'chkZumen_0
        '
        Me.chkZumen_0.Location = New System.Drawing.Point(16, 24)
        Me.chkZumen_0.Name = "chkZumen_0"
        Me.chkZumen_0.Size = New System.Drawing.Size(80, 20)
        Me.chkZumen_0.TabIndex = 0
        Me.chkZumen_0.Text = "図面１"
        '
        'chkZumen_1
        '
        Me.chkZumen_1.Location = New System.Drawing.Point(104, 24)
        Me.chkZumen_1.Name = "chkZumen_1"
        Me.chkZumen_1.Size = New System.Drawing.Size(80, 20)
        Me.chkZumen_1.TabIndex = 1
        Me.chkZumen_1.Text = "図面２"
        '
        'chkZumen_2
        '
        Me.chkZumen_2.Location = New System.Drawing.Point(192, 24)
        Me.chkZumen_2.Name = "chkZumen_2"
        Me.chkZumen_2.Size = New System.Drawing.Size(80, 20)
        Me.chkZumen_2.TabIndex = 2
        Me.chkZumen_2.Text = "図面３"
        '
        'chkZumen_3
        '
        Me.chkZumen_3.Location = New System.Drawing.Point(280, 24)
        Me.chkZumen_3.Name = "chkZumen_3"
        Me.chkZumen_3.Size = New System.Drawing.Size(80, 20)
        Me.chkZumen_3.TabIndex = 3
        Me.chkZumen_3.Text = "図面４"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(204, 84)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(88, 28)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "了解"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(300, 84)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(88, 28)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "キャンセル"
        '
        'frmChkZumen
        '
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(400, 124)
        Me.Controls.Add(Me.fraZumen)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChkZumen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "プラン図出力指定"
        Me.fraZumen.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents fraZumen As System.Windows.Forms.GroupBox
    Friend WithEvents chkZumen_0 As System.Windows.Forms.CheckBox
    Friend WithEvents chkZumen_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkZumen_2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkZumen_3 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class
