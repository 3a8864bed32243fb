<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKensaku
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.cboHood_1 = New System.Windows.Forms.ComboBox
        Me.cboHood_2 = New System.Windows.Forms.ComboBox
        Me.cboHood_3 = New System.Windows.Forms.ComboBox
        Me.cboHood_4 = New System.Windows.Forms.ComboBox
        Me.cboHood_5 = New System.Windows.Forms.ComboBox
        Me.cboHood_6 = New System.Windows.Forms.ComboBox
        Me.lblHood_1 = New System.Windows.Forms.Label
        Me.lblHood_2 = New System.Windows.Forms.Label
        Me.lblHood_3 = New System.Windows.Forms.Label
        Me.lblHood_4 = New System.Windows.Forms.Label
        Me.lblHood_5 = New System.Windows.Forms.Label
        Me.lblHood_6 = New System.Windows.Forms.Label
        Me.lblHood_0 = New System.Windows.Forms.Label
        Me.cboHood_0 = New System.Windows.Forms.ComboBox
        Me.lstHood_0 = New System.Windows.Forms.ListBox
        Me.lstHood_1 = New System.Windows.Forms.ListBox
        Me.lstHood_2 = New System.Windows.Forms.ListBox
        Me.lstHood_3 = New System.Windows.Forms.ListBox
        Me.lstHood_4 = New System.Windows.Forms.ListBox
        Me.lstHood_5 = New System.Windows.Forms.ListBox
        Me.lstHood_6 = New System.Windows.Forms.ListBox
        Me.lstHood_7 = New System.Windows.Forms.ListBox
        Me.cboHood_7 = New System.Windows.Forms.ComboBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 56.93182!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 43.06818!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(69, 303)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(152, 25)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 19)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "絞込み開始"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(89, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(60, 19)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'cboHood_1
        '
        Me.cboHood_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHood_1.FormattingEnabled = True
        Me.cboHood_1.Location = New System.Drawing.Point(78, 67)
        Me.cboHood_1.Name = "cboHood_1"
        Me.cboHood_1.Size = New System.Drawing.Size(143, 20)
        Me.cboHood_1.TabIndex = 3
        '
        'cboHood_2
        '
        Me.cboHood_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHood_2.FormattingEnabled = True
        Me.cboHood_2.Location = New System.Drawing.Point(77, 107)
        Me.cboHood_2.Name = "cboHood_2"
        Me.cboHood_2.Size = New System.Drawing.Size(144, 20)
        Me.cboHood_2.TabIndex = 4
        '
        'cboHood_3
        '
        Me.cboHood_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHood_3.FormattingEnabled = True
        Me.cboHood_3.Location = New System.Drawing.Point(77, 147)
        Me.cboHood_3.Name = "cboHood_3"
        Me.cboHood_3.Size = New System.Drawing.Size(144, 20)
        Me.cboHood_3.TabIndex = 5
        '
        'cboHood_4
        '
        Me.cboHood_4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHood_4.FormattingEnabled = True
        Me.cboHood_4.Location = New System.Drawing.Point(77, 187)
        Me.cboHood_4.Name = "cboHood_4"
        Me.cboHood_4.Size = New System.Drawing.Size(144, 20)
        Me.cboHood_4.TabIndex = 6
        '
        'cboHood_5
        '
        Me.cboHood_5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHood_5.FormattingEnabled = True
        Me.cboHood_5.Location = New System.Drawing.Point(77, 227)
        Me.cboHood_5.Name = "cboHood_5"
        Me.cboHood_5.Size = New System.Drawing.Size(144, 20)
        Me.cboHood_5.TabIndex = 7
        '
        'cboHood_6
        '
        Me.cboHood_6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHood_6.FormattingEnabled = True
        Me.cboHood_6.Location = New System.Drawing.Point(77, 267)
        Me.cboHood_6.Name = "cboHood_6"
        Me.cboHood_6.Size = New System.Drawing.Size(144, 20)
        Me.cboHood_6.TabIndex = 8
        '
        'lblHood_1
        '
        Me.lblHood_1.Location = New System.Drawing.Point(8, 70)
        Me.lblHood_1.Name = "lblHood_1"
        Me.lblHood_1.Size = New System.Drawing.Size(63, 12)
        Me.lblHood_1.TabIndex = 11
        Me.lblHood_1.Text = "材　質："
        Me.lblHood_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHood_2
        '
        Me.lblHood_2.Location = New System.Drawing.Point(8, 110)
        Me.lblHood_2.Name = "lblHood_2"
        Me.lblHood_2.Size = New System.Drawing.Size(63, 12)
        Me.lblHood_2.TabIndex = 12
        Me.lblHood_2.Text = "形　状："
        Me.lblHood_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHood_3
        '
        Me.lblHood_3.Location = New System.Drawing.Point(8, 150)
        Me.lblHood_3.Name = "lblHood_3"
        Me.lblHood_3.Size = New System.Drawing.Size(63, 12)
        Me.lblHood_3.TabIndex = 13
        Me.lblHood_3.Text = "用　途："
        Me.lblHood_3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHood_4
        '
        Me.lblHood_4.Location = New System.Drawing.Point(8, 190)
        Me.lblHood_4.Name = "lblHood_4"
        Me.lblHood_4.Size = New System.Drawing.Size(63, 12)
        Me.lblHood_4.TabIndex = 14
        Me.lblHood_4.Text = "ＦＤ："
        Me.lblHood_4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHood_5
        '
        Me.lblHood_5.Location = New System.Drawing.Point(8, 230)
        Me.lblHood_5.Name = "lblHood_5"
        Me.lblHood_5.Size = New System.Drawing.Size(63, 12)
        Me.lblHood_5.TabIndex = 15
        Me.lblHood_5.Text = "ガラリ："
        Me.lblHood_5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHood_6
        '
        Me.lblHood_6.Location = New System.Drawing.Point(8, 270)
        Me.lblHood_6.Name = "lblHood_6"
        Me.lblHood_6.Size = New System.Drawing.Size(63, 15)
        Me.lblHood_6.TabIndex = 16
        Me.lblHood_6.Text = "風量調整："
        Me.lblHood_6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHood_0
        '
        Me.lblHood_0.Location = New System.Drawing.Point(8, 30)
        Me.lblHood_0.Name = "lblHood_0"
        Me.lblHood_0.Size = New System.Drawing.Size(63, 12)
        Me.lblHood_0.TabIndex = 10
        Me.lblHood_0.Text = "ダクト径："
        Me.lblHood_0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboHood_0
        '
        Me.cboHood_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHood_0.FormattingEnabled = True
        Me.cboHood_0.Location = New System.Drawing.Point(77, 27)
        Me.cboHood_0.Name = "cboHood_0"
        Me.cboHood_0.Size = New System.Drawing.Size(144, 20)
        Me.cboHood_0.TabIndex = 2
        '
        'lstHood_0
        '
        Me.lstHood_0.FormattingEnabled = True
        Me.lstHood_0.ItemHeight = 12
        Me.lstHood_0.Location = New System.Drawing.Point(12, 3)
        Me.lstHood_0.Name = "lstHood_0"
        Me.lstHood_0.Size = New System.Drawing.Size(12, 16)
        Me.lstHood_0.TabIndex = 17
        Me.lstHood_0.Visible = False
        '
        'lstHood_1
        '
        Me.lstHood_1.FormattingEnabled = True
        Me.lstHood_1.ItemHeight = 12
        Me.lstHood_1.Location = New System.Drawing.Point(30, 3)
        Me.lstHood_1.Name = "lstHood_1"
        Me.lstHood_1.Size = New System.Drawing.Size(12, 16)
        Me.lstHood_1.TabIndex = 18
        Me.lstHood_1.Visible = False
        '
        'lstHood_2
        '
        Me.lstHood_2.FormattingEnabled = True
        Me.lstHood_2.ItemHeight = 12
        Me.lstHood_2.Location = New System.Drawing.Point(48, 3)
        Me.lstHood_2.Name = "lstHood_2"
        Me.lstHood_2.Size = New System.Drawing.Size(12, 16)
        Me.lstHood_2.TabIndex = 19
        Me.lstHood_2.Visible = False
        '
        'lstHood_3
        '
        Me.lstHood_3.FormattingEnabled = True
        Me.lstHood_3.ItemHeight = 12
        Me.lstHood_3.Location = New System.Drawing.Point(66, 3)
        Me.lstHood_3.Name = "lstHood_3"
        Me.lstHood_3.Size = New System.Drawing.Size(12, 16)
        Me.lstHood_3.TabIndex = 20
        Me.lstHood_3.Visible = False
        '
        'lstHood_4
        '
        Me.lstHood_4.FormattingEnabled = True
        Me.lstHood_4.ItemHeight = 12
        Me.lstHood_4.Location = New System.Drawing.Point(84, 3)
        Me.lstHood_4.Name = "lstHood_4"
        Me.lstHood_4.Size = New System.Drawing.Size(12, 16)
        Me.lstHood_4.TabIndex = 21
        Me.lstHood_4.Visible = False
        '
        'lstHood_5
        '
        Me.lstHood_5.FormattingEnabled = True
        Me.lstHood_5.ItemHeight = 12
        Me.lstHood_5.Location = New System.Drawing.Point(102, 3)
        Me.lstHood_5.Name = "lstHood_5"
        Me.lstHood_5.Size = New System.Drawing.Size(12, 16)
        Me.lstHood_5.TabIndex = 22
        Me.lstHood_5.Visible = False
        '
        'lstHood_6
        '
        Me.lstHood_6.FormattingEnabled = True
        Me.lstHood_6.ItemHeight = 12
        Me.lstHood_6.Location = New System.Drawing.Point(120, 3)
        Me.lstHood_6.Name = "lstHood_6"
        Me.lstHood_6.Size = New System.Drawing.Size(12, 16)
        Me.lstHood_6.TabIndex = 23
        Me.lstHood_6.Visible = False
        '
        'lstHood_7
        '
        Me.lstHood_7.FormattingEnabled = True
        Me.lstHood_7.ItemHeight = 12
        Me.lstHood_7.Location = New System.Drawing.Point(140, 3)
        Me.lstHood_7.Name = "lstHood_7"
        Me.lstHood_7.Size = New System.Drawing.Size(12, 16)
        Me.lstHood_7.TabIndex = 24
        Me.lstHood_7.Visible = False
        '
        'cboHood_7
        '
        Me.cboHood_7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHood_7.FormattingEnabled = True
        Me.cboHood_7.Location = New System.Drawing.Point(8, 293)
        Me.cboHood_7.Name = "cboHood_7"
        Me.cboHood_7.Size = New System.Drawing.Size(144, 20)
        Me.cboHood_7.TabIndex = 25
        Me.cboHood_7.Visible = False
        '
        'frmKensaku
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(236, 340)
        Me.Controls.Add(Me.cboHood_7)
        Me.Controls.Add(Me.lstHood_7)
        Me.Controls.Add(Me.lstHood_6)
        Me.Controls.Add(Me.lstHood_5)
        Me.Controls.Add(Me.lstHood_4)
        Me.Controls.Add(Me.lstHood_3)
        Me.Controls.Add(Me.lstHood_2)
        Me.Controls.Add(Me.lstHood_1)
        Me.Controls.Add(Me.lstHood_0)
        Me.Controls.Add(Me.lblHood_0)
        Me.Controls.Add(Me.cboHood_0)
        Me.Controls.Add(Me.lblHood_6)
        Me.Controls.Add(Me.lblHood_5)
        Me.Controls.Add(Me.lblHood_4)
        Me.Controls.Add(Me.lblHood_3)
        Me.Controls.Add(Me.lblHood_2)
        Me.Controls.Add(Me.lblHood_1)
        Me.Controls.Add(Me.cboHood_6)
        Me.Controls.Add(Me.cboHood_5)
        Me.Controls.Add(Me.cboHood_4)
        Me.Controls.Add(Me.cboHood_3)
        Me.Controls.Add(Me.cboHood_2)
        Me.Controls.Add(Me.cboHood_1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKensaku"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "フード品番絞込み"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cboHood_1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboHood_2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboHood_3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboHood_4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboHood_5 As System.Windows.Forms.ComboBox
    Friend WithEvents cboHood_6 As System.Windows.Forms.ComboBox
    Friend WithEvents lblHood_1 As System.Windows.Forms.Label
    Friend WithEvents lblHood_2 As System.Windows.Forms.Label
    Friend WithEvents lblHood_3 As System.Windows.Forms.Label
    Friend WithEvents lblHood_4 As System.Windows.Forms.Label
    Friend WithEvents lblHood_5 As System.Windows.Forms.Label
    Friend WithEvents lblHood_6 As System.Windows.Forms.Label
    Friend WithEvents lblHood_0 As System.Windows.Forms.Label
    Friend WithEvents cboHood_0 As System.Windows.Forms.ComboBox
    Friend WithEvents lstHood_0 As System.Windows.Forms.ListBox
    Friend WithEvents lstHood_1 As System.Windows.Forms.ListBox
    Friend WithEvents lstHood_2 As System.Windows.Forms.ListBox
    Friend WithEvents lstHood_3 As System.Windows.Forms.ListBox
    Friend WithEvents lstHood_4 As System.Windows.Forms.ListBox
    Friend WithEvents lstHood_5 As System.Windows.Forms.ListBox
    Friend WithEvents lstHood_6 As System.Windows.Forms.ListBox
    Friend WithEvents lstHood_7 As System.Windows.Forms.ListBox
    Friend WithEvents cboHood_7 As System.Windows.Forms.ComboBox

End Class
