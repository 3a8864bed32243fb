<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdit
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button2 = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.D_In_8 = New System.Windows.Forms.TextBox
        Me.D_In_7 = New System.Windows.Forms.TextBox
        Me.D_In_6 = New System.Windows.Forms.TextBox
        Me.D_In_5 = New System.Windows.Forms.TextBox
        Me.D_In_4 = New System.Windows.Forms.TextBox
        Me.D_In_3 = New System.Windows.Forms.TextBox
        Me.D_In_2 = New System.Windows.Forms.TextBox
        Me.D_In_0 = New System.Windows.Forms.TextBox
        Me.D_In_1 = New System.Windows.Forms.TextBox
        Me.cmdInit = New System.Windows.Forms.Button
        Me.lblPtn = New System.Windows.Forms.Label
        Me.lblStatic_0 = New System.Windows.Forms.Label
        Me.lblStyle_8 = New System.Windows.Forms.Label
        Me.lblStyle_7 = New System.Windows.Forms.Label
        Me.lblStyle_6 = New System.Windows.Forms.Label
        Me.lblStyle_5 = New System.Windows.Forms.Label
        Me.lblStyle_4 = New System.Windows.Forms.Label
        Me.lblStyle_3 = New System.Windows.Forms.Label
        Me.lblStyle_2 = New System.Windows.Forms.Label
        Me.lblStyle_1 = New System.Windows.Forms.Label
        Me.lblStyle_0 = New System.Windows.Forms.Label
        Me.lblFontStyle = New System.Windows.Forms.Label
        Me.txtDummy = New System.Windows.Forms.TextBox
        Me.cboPtn = New System.Windows.Forms.ComboBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 2, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(414, 321)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(289, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button2
        '
        Me.OK_Button2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OK_Button2.Location = New System.Drawing.Point(99, 3)
        Me.OK_Button2.Name = "OK_Button2"
        Me.OK_Button2.Size = New System.Drawing.Size(90, 21)
        Me.OK_Button2.TabIndex = 2
        Me.OK_Button2.Text = "登録して閉じる"
        Me.OK_Button2.UseVisualStyleBackColor = False
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(90, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "登録"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(195, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(90, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "閉じる"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'D_In_8
        '
        Me.D_In_8.AcceptsReturn = True
        Me.D_In_8.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_8.Location = New System.Drawing.Point(16, 250)
        Me.D_In_8.MaxLength = 0
        Me.D_In_8.Name = "D_In_8"
        Me.D_In_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_8.Size = New System.Drawing.Size(640, 19)
        Me.D_In_8.TabIndex = 53
        '
        'D_In_7
        '
        Me.D_In_7.AcceptsReturn = True
        Me.D_In_7.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_7.Location = New System.Drawing.Point(16, 230)
        Me.D_In_7.MaxLength = 0
        Me.D_In_7.Name = "D_In_7"
        Me.D_In_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_7.Size = New System.Drawing.Size(640, 19)
        Me.D_In_7.TabIndex = 52
        '
        'D_In_6
        '
        Me.D_In_6.AcceptsReturn = True
        Me.D_In_6.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_6.Location = New System.Drawing.Point(16, 210)
        Me.D_In_6.MaxLength = 0
        Me.D_In_6.Name = "D_In_6"
        Me.D_In_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_6.Size = New System.Drawing.Size(640, 19)
        Me.D_In_6.TabIndex = 51
        '
        'D_In_5
        '
        Me.D_In_5.AcceptsReturn = True
        Me.D_In_5.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_5.Location = New System.Drawing.Point(16, 190)
        Me.D_In_5.MaxLength = 0
        Me.D_In_5.Name = "D_In_5"
        Me.D_In_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_5.Size = New System.Drawing.Size(640, 19)
        Me.D_In_5.TabIndex = 50
        '
        'D_In_4
        '
        Me.D_In_4.AcceptsReturn = True
        Me.D_In_4.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_4.Location = New System.Drawing.Point(16, 170)
        Me.D_In_4.MaxLength = 0
        Me.D_In_4.Name = "D_In_4"
        Me.D_In_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_4.Size = New System.Drawing.Size(640, 19)
        Me.D_In_4.TabIndex = 49
        '
        'D_In_3
        '
        Me.D_In_3.AcceptsReturn = True
        Me.D_In_3.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_3.Location = New System.Drawing.Point(16, 150)
        Me.D_In_3.MaxLength = 0
        Me.D_In_3.Name = "D_In_3"
        Me.D_In_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_3.Size = New System.Drawing.Size(640, 19)
        Me.D_In_3.TabIndex = 48
        '
        'D_In_2
        '
        Me.D_In_2.AcceptsReturn = True
        Me.D_In_2.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_2.Location = New System.Drawing.Point(16, 130)
        Me.D_In_2.MaxLength = 0
        Me.D_In_2.Name = "D_In_2"
        Me.D_In_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_2.Size = New System.Drawing.Size(640, 19)
        Me.D_In_2.TabIndex = 47
        '
        'D_In_0
        '
        Me.D_In_0.AcceptsReturn = True
        Me.D_In_0.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_0.Location = New System.Drawing.Point(16, 90)
        Me.D_In_0.MaxLength = 0
        Me.D_In_0.Name = "D_In_0"
        Me.D_In_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_0.Size = New System.Drawing.Size(640, 19)
        Me.D_In_0.TabIndex = 45
        '
        'D_In_1
        '
        Me.D_In_1.AcceptsReturn = True
        Me.D_In_1.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_1.Location = New System.Drawing.Point(16, 110)
        Me.D_In_1.MaxLength = 0
        Me.D_In_1.Name = "D_In_1"
        Me.D_In_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_1.Size = New System.Drawing.Size(640, 19)
        Me.D_In_1.TabIndex = 46
        '
        'cmdInit
        '
        Me.cmdInit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdInit.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdInit.Location = New System.Drawing.Point(606, 12)
        Me.cmdInit.Name = "cmdInit"
        Me.cmdInit.Size = New System.Drawing.Size(116, 21)
        Me.cmdInit.TabIndex = 54
        Me.cmdInit.Text = "初期値に戻す"
        Me.cmdInit.UseVisualStyleBackColor = False
        '
        'lblPtn
        '
        Me.lblPtn.AutoSize = True
        Me.lblPtn.Location = New System.Drawing.Point(108, 9)
        Me.lblPtn.Name = "lblPtn"
        Me.lblPtn.Size = New System.Drawing.Size(38, 12)
        Me.lblPtn.TabIndex = 56
        Me.lblPtn.Text = "Label1"
        Me.lblPtn.Visible = False
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.Location = New System.Drawing.Point(23, 33)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.Size = New System.Drawing.Size(91, 12)
        Me.lblStatic_0.TabIndex = 55
        Me.lblStatic_0.Text = "編集するパターン："
        '
        'lblStyle_8
        '
        Me.lblStyle_8.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_8.Location = New System.Drawing.Point(661, 250)
        Me.lblStyle_8.Name = "lblStyle_8"
        Me.lblStyle_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_8.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_8.TabIndex = 68
        Me.lblStyle_8.Text = "変更"
        Me.lblStyle_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_7
        '
        Me.lblStyle_7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_7.Location = New System.Drawing.Point(661, 230)
        Me.lblStyle_7.Name = "lblStyle_7"
        Me.lblStyle_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_7.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_7.TabIndex = 67
        Me.lblStyle_7.Text = "変更"
        Me.lblStyle_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_6
        '
        Me.lblStyle_6.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_6.Location = New System.Drawing.Point(661, 210)
        Me.lblStyle_6.Name = "lblStyle_6"
        Me.lblStyle_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_6.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_6.TabIndex = 66
        Me.lblStyle_6.Text = "変更"
        Me.lblStyle_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_5
        '
        Me.lblStyle_5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_5.Location = New System.Drawing.Point(661, 190)
        Me.lblStyle_5.Name = "lblStyle_5"
        Me.lblStyle_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_5.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_5.TabIndex = 65
        Me.lblStyle_5.Text = "変更"
        Me.lblStyle_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_4
        '
        Me.lblStyle_4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_4.Location = New System.Drawing.Point(661, 170)
        Me.lblStyle_4.Name = "lblStyle_4"
        Me.lblStyle_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_4.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_4.TabIndex = 64
        Me.lblStyle_4.Text = "変更"
        Me.lblStyle_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_3
        '
        Me.lblStyle_3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_3.Location = New System.Drawing.Point(661, 150)
        Me.lblStyle_3.Name = "lblStyle_3"
        Me.lblStyle_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_3.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_3.TabIndex = 63
        Me.lblStyle_3.Text = "変更"
        Me.lblStyle_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_2
        '
        Me.lblStyle_2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_2.Location = New System.Drawing.Point(661, 130)
        Me.lblStyle_2.Name = "lblStyle_2"
        Me.lblStyle_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_2.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_2.TabIndex = 62
        Me.lblStyle_2.Text = "変更"
        Me.lblStyle_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_1
        '
        Me.lblStyle_1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_1.Location = New System.Drawing.Point(661, 110)
        Me.lblStyle_1.Name = "lblStyle_1"
        Me.lblStyle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_1.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_1.TabIndex = 61
        Me.lblStyle_1.Text = "変更"
        Me.lblStyle_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_0
        '
        Me.lblStyle_0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_0.Location = New System.Drawing.Point(661, 90)
        Me.lblStyle_0.Name = "lblStyle_0"
        Me.lblStyle_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_0.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_0.TabIndex = 60
        Me.lblStyle_0.Text = "変更"
        Me.lblStyle_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFontStyle
        '
        Me.lblFontStyle.AutoSize = True
        Me.lblFontStyle.BackColor = System.Drawing.Color.Transparent
        Me.lblFontStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFontStyle.Location = New System.Drawing.Point(659, 55)
        Me.lblFontStyle.Name = "lblFontStyle"
        Me.lblFontStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontStyle.Size = New System.Drawing.Size(51, 24)
        Me.lblFontStyle.TabIndex = 66
        Me.lblFontStyle.Text = "文字の色" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "スタイル"
        '
        'txtDummy
        '
        Me.txtDummy.Location = New System.Drawing.Point(638, 55)
        Me.txtDummy.Name = "txtDummy"
        Me.txtDummy.Size = New System.Drawing.Size(11, 19)
        Me.txtDummy.TabIndex = 69
        Me.txtDummy.Visible = False
        '
        'cboPtn
        '
        Me.cboPtn.BackColor = System.Drawing.SystemColors.Window
        Me.cboPtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPtn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPtn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPtn.Location = New System.Drawing.Point(117, 30)
        Me.cboPtn.Name = "cboPtn"
        Me.cboPtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPtn.Size = New System.Drawing.Size(105, 20)
        Me.cboPtn.TabIndex = 70
        '
        'frmEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(737, 360)
        Me.Controls.Add(Me.cboPtn)
        Me.Controls.Add(Me.txtDummy)
        Me.Controls.Add(Me.lblStyle_8)
        Me.Controls.Add(Me.lblStyle_7)
        Me.Controls.Add(Me.lblStyle_6)
        Me.Controls.Add(Me.lblStyle_5)
        Me.Controls.Add(Me.lblStyle_4)
        Me.Controls.Add(Me.lblStyle_3)
        Me.Controls.Add(Me.lblStyle_2)
        Me.Controls.Add(Me.lblStyle_1)
        Me.Controls.Add(Me.lblStyle_0)
        Me.Controls.Add(Me.lblFontStyle)
        Me.Controls.Add(Me.lblPtn)
        Me.Controls.Add(Me.lblStatic_0)
        Me.Controls.Add(Me.cmdInit)
        Me.Controls.Add(Me.D_In_8)
        Me.Controls.Add(Me.D_In_7)
        Me.Controls.Add(Me.D_In_6)
        Me.Controls.Add(Me.D_In_5)
        Me.Controls.Add(Me.D_In_4)
        Me.Controls.Add(Me.D_In_3)
        Me.Controls.Add(Me.D_In_2)
        Me.Controls.Add(Me.D_In_0)
        Me.Controls.Add(Me.D_In_1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEdit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "見積表紙備考パターン登録"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Public WithEvents D_In_8 As System.Windows.Forms.TextBox
    Public WithEvents D_In_7 As System.Windows.Forms.TextBox
    Public WithEvents D_In_6 As System.Windows.Forms.TextBox
    Public WithEvents D_In_5 As System.Windows.Forms.TextBox
    Public WithEvents D_In_4 As System.Windows.Forms.TextBox
    Public WithEvents D_In_3 As System.Windows.Forms.TextBox
    Public WithEvents D_In_2 As System.Windows.Forms.TextBox
    Public WithEvents D_In_0 As System.Windows.Forms.TextBox
    Public WithEvents D_In_1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdInit As System.Windows.Forms.Button
    Friend WithEvents lblPtn As System.Windows.Forms.Label
    Friend WithEvents lblStatic_0 As System.Windows.Forms.Label
    Public WithEvents lblStyle_8 As System.Windows.Forms.Label
    Public WithEvents lblStyle_7 As System.Windows.Forms.Label
    Public WithEvents lblStyle_6 As System.Windows.Forms.Label
    Public WithEvents lblStyle_5 As System.Windows.Forms.Label
    Public WithEvents lblStyle_4 As System.Windows.Forms.Label
    Public WithEvents lblStyle_3 As System.Windows.Forms.Label
    Public WithEvents lblStyle_2 As System.Windows.Forms.Label
    Public WithEvents lblStyle_1 As System.Windows.Forms.Label
    Public WithEvents lblStyle_0 As System.Windows.Forms.Label
    Public WithEvents lblFontStyle As System.Windows.Forms.Label
    Friend WithEvents txtDummy As System.Windows.Forms.TextBox
    Public WithEvents cboPtn As System.Windows.Forms.ComboBox
    Friend WithEvents OK_Button2 As System.Windows.Forms.Button
End Class
