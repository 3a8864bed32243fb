<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKankiSheetEdit
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.fraPtn_0 = New System.Windows.Forms.GroupBox()
        Me.txtBikou_9 = New System.Windows.Forms.TextBox()
        Me.txtBikou_8 = New System.Windows.Forms.TextBox()
        Me.txtBikou_7 = New System.Windows.Forms.TextBox()
        Me.txtBikou_6 = New System.Windows.Forms.TextBox()
        Me.txtBikou_5 = New System.Windows.Forms.TextBox()
        Me.txtBikou_4 = New System.Windows.Forms.TextBox()
        Me.txtBikou_3 = New System.Windows.Forms.TextBox()
        Me.txtBikou_2 = New System.Windows.Forms.TextBox()
        Me.txtBikou_1 = New System.Windows.Forms.TextBox()
        Me.txtBikou_0 = New System.Windows.Forms.TextBox()
        Me.lblStatic_0 = New System.Windows.Forms.Label()
        Me.lblPtn = New System.Windows.Forms.Label()
        Me.cmdInit = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.fraPtn_0.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(690, 312)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "登録"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'fraPtn_0
        '
        Me.fraPtn_0.BackColor = System.Drawing.Color.Transparent
        Me.fraPtn_0.Controls.Add(Me.txtBikou_9)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_8)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_7)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_6)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_5)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_4)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_3)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_2)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_1)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_0)
        Me.fraPtn_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPtn_0.Location = New System.Drawing.Point(20, 73)
        Me.fraPtn_0.Name = "fraPtn_0"
        Me.fraPtn_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPtn_0.Size = New System.Drawing.Size(814, 217)
        Me.fraPtn_0.TabIndex = 7
        Me.fraPtn_0.TabStop = False
        Me.fraPtn_0.Text = "Q-hiシステム"
        '
        'txtBikou_9
        '
        Me.txtBikou_9.AcceptsReturn = True
        Me.txtBikou_9.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_9.Location = New System.Drawing.Point(0, 168)
        Me.txtBikou_9.MaxLength = 0
        Me.txtBikou_9.Name = "txtBikou_9"
        Me.txtBikou_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_9.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_9.Size = New System.Drawing.Size(800, 19)
        Me.txtBikou_9.TabIndex = 17
        Me.txtBikou_9.WordWrap = False
        '
        'txtBikou_8
        '
        Me.txtBikou_8.AcceptsReturn = True
        Me.txtBikou_8.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_8.Location = New System.Drawing.Point(0, 152)
        Me.txtBikou_8.MaxLength = 0
        Me.txtBikou_8.Name = "txtBikou_8"
        Me.txtBikou_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_8.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_8.Size = New System.Drawing.Size(800, 19)
        Me.txtBikou_8.TabIndex = 16
        Me.txtBikou_8.WordWrap = False
        '
        'txtBikou_7
        '
        Me.txtBikou_7.AcceptsReturn = True
        Me.txtBikou_7.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_7.Location = New System.Drawing.Point(0, 136)
        Me.txtBikou_7.MaxLength = 0
        Me.txtBikou_7.Name = "txtBikou_7"
        Me.txtBikou_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_7.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_7.Size = New System.Drawing.Size(800, 19)
        Me.txtBikou_7.TabIndex = 15
        Me.txtBikou_7.WordWrap = False
        '
        'txtBikou_6
        '
        Me.txtBikou_6.AcceptsReturn = True
        Me.txtBikou_6.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_6.Location = New System.Drawing.Point(0, 120)
        Me.txtBikou_6.MaxLength = 0
        Me.txtBikou_6.Name = "txtBikou_6"
        Me.txtBikou_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_6.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_6.Size = New System.Drawing.Size(800, 19)
        Me.txtBikou_6.TabIndex = 14
        Me.txtBikou_6.WordWrap = False
        '
        'txtBikou_5
        '
        Me.txtBikou_5.AcceptsReturn = True
        Me.txtBikou_5.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_5.Location = New System.Drawing.Point(0, 104)
        Me.txtBikou_5.MaxLength = 0
        Me.txtBikou_5.Name = "txtBikou_5"
        Me.txtBikou_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_5.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_5.Size = New System.Drawing.Size(800, 19)
        Me.txtBikou_5.TabIndex = 13
        Me.txtBikou_5.WordWrap = False
        '
        'txtBikou_4
        '
        Me.txtBikou_4.AcceptsReturn = True
        Me.txtBikou_4.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_4.Location = New System.Drawing.Point(0, 88)
        Me.txtBikou_4.MaxLength = 0
        Me.txtBikou_4.Name = "txtBikou_4"
        Me.txtBikou_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_4.Size = New System.Drawing.Size(800, 19)
        Me.txtBikou_4.TabIndex = 12
        Me.txtBikou_4.WordWrap = False
        '
        'txtBikou_3
        '
        Me.txtBikou_3.AcceptsReturn = True
        Me.txtBikou_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_3.Location = New System.Drawing.Point(0, 72)
        Me.txtBikou_3.MaxLength = 0
        Me.txtBikou_3.Name = "txtBikou_3"
        Me.txtBikou_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_3.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_3.Size = New System.Drawing.Size(800, 19)
        Me.txtBikou_3.TabIndex = 11
        Me.txtBikou_3.WordWrap = False
        '
        'txtBikou_2
        '
        Me.txtBikou_2.AcceptsReturn = True
        Me.txtBikou_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_2.Location = New System.Drawing.Point(0, 56)
        Me.txtBikou_2.MaxLength = 0
        Me.txtBikou_2.Name = "txtBikou_2"
        Me.txtBikou_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_2.Size = New System.Drawing.Size(800, 19)
        Me.txtBikou_2.TabIndex = 10
        Me.txtBikou_2.WordWrap = False
        '
        'txtBikou_1
        '
        Me.txtBikou_1.AcceptsReturn = True
        Me.txtBikou_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_1.Location = New System.Drawing.Point(0, 40)
        Me.txtBikou_1.MaxLength = 0
        Me.txtBikou_1.Name = "txtBikou_1"
        Me.txtBikou_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_1.Size = New System.Drawing.Size(800, 19)
        Me.txtBikou_1.TabIndex = 9
        Me.txtBikou_1.WordWrap = False
        '
        'txtBikou_0
        '
        Me.txtBikou_0.AcceptsReturn = True
        Me.txtBikou_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_0.Location = New System.Drawing.Point(4, 24)
        Me.txtBikou_0.MaxLength = 0
        Me.txtBikou_0.Name = "txtBikou_0"
        Me.txtBikou_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_0.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_0.Size = New System.Drawing.Size(800, 19)
        Me.txtBikou_0.TabIndex = 7
        Me.txtBikou_0.WordWrap = False
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.Location = New System.Drawing.Point(18, 27)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.Size = New System.Drawing.Size(48, 12)
        Me.lblStatic_0.TabIndex = 8
        Me.lblStatic_0.Text = "パターン："
        '
        'lblPtn
        '
        Me.lblPtn.AutoSize = True
        Me.lblPtn.Location = New System.Drawing.Point(72, 27)
        Me.lblPtn.Name = "lblPtn"
        Me.lblPtn.Size = New System.Drawing.Size(38, 12)
        Me.lblPtn.TabIndex = 9
        Me.lblPtn.Text = "Label1"
        '
        'cmdInit
        '
        Me.cmdInit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdInit.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdInit.Location = New System.Drawing.Point(693, 46)
        Me.cmdInit.Name = "cmdInit"
        Me.cmdInit.Size = New System.Drawing.Size(116, 21)
        Me.cmdInit.TabIndex = 10
        Me.cmdInit.Text = "初期値に戻す"
        Me.cmdInit.UseVisualStyleBackColor = False
        '
        'frmKankiSheetEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(848, 350)
        Me.Controls.Add(Me.cmdInit)
        Me.Controls.Add(Me.lblPtn)
        Me.Controls.Add(Me.lblStatic_0)
        Me.Controls.Add(Me.fraPtn_0)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKankiSheetEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "換気計算書　注記パターン登録"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.fraPtn_0.ResumeLayout(False)
        Me.fraPtn_0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Public WithEvents fraPtn_0 As System.Windows.Forms.GroupBox
    Public WithEvents txtBikou_9 As System.Windows.Forms.TextBox
    Public WithEvents txtBikou_8 As System.Windows.Forms.TextBox
    Public WithEvents txtBikou_7 As System.Windows.Forms.TextBox
    Public WithEvents txtBikou_6 As System.Windows.Forms.TextBox
    Public WithEvents txtBikou_5 As System.Windows.Forms.TextBox
    Public WithEvents txtBikou_4 As System.Windows.Forms.TextBox
    Public WithEvents txtBikou_3 As System.Windows.Forms.TextBox
    Public WithEvents txtBikou_2 As System.Windows.Forms.TextBox
    Public WithEvents txtBikou_1 As System.Windows.Forms.TextBox
    Public WithEvents txtBikou_0 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic_0 As System.Windows.Forms.Label
    Friend WithEvents lblPtn As System.Windows.Forms.Label
    Friend WithEvents cmdInit As System.Windows.Forms.Button
End Class
