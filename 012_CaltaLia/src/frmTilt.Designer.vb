<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTilt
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
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.optRotate_0 = New System.Windows.Forms.RadioButton
        Me.optRotate_1 = New System.Windows.Forms.RadioButton
        Me.lblTilt = New System.Windows.Forms.Label
        Me.TiltUpDown = New System.Windows.Forms.NumericUpDown
        Me.lblCommnt = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.TiltUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(233, 78)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'optRotate_0
        '
        Me.optRotate_0.AutoSize = True
        Me.optRotate_0.Checked = True
        Me.optRotate_0.Location = New System.Drawing.Point(36, 24)
        Me.optRotate_0.Name = "optRotate_0"
        Me.optRotate_0.Size = New System.Drawing.Size(62, 16)
        Me.optRotate_0.TabIndex = 1
        Me.optRotate_0.TabStop = True
        Me.optRotate_0.Text = "左まわり"
        Me.optRotate_0.UseVisualStyleBackColor = True
        '
        'optRotate_1
        '
        Me.optRotate_1.AutoSize = True
        Me.optRotate_1.Location = New System.Drawing.Point(35, 49)
        Me.optRotate_1.Name = "optRotate_1"
        Me.optRotate_1.Size = New System.Drawing.Size(62, 16)
        Me.optRotate_1.TabIndex = 2
        Me.optRotate_1.Text = "右まわり"
        Me.optRotate_1.UseVisualStyleBackColor = True
        '
        'lblTilt
        '
        Me.lblTilt.AutoSize = True
        Me.lblTilt.Location = New System.Drawing.Point(113, 36)
        Me.lblTilt.Name = "lblTilt"
        Me.lblTilt.Size = New System.Drawing.Size(35, 12)
        Me.lblTilt.TabIndex = 3
        Me.lblTilt.Text = "角度："
        '
        'TiltUpDown
        '
        Me.TiltUpDown.Location = New System.Drawing.Point(154, 34)
        Me.TiltUpDown.Name = "TiltUpDown"
        Me.TiltUpDown.Size = New System.Drawing.Size(49, 19)
        Me.TiltUpDown.TabIndex = 3
        '
        'lblCommnt
        '
        Me.lblCommnt.AutoSize = True
        Me.lblCommnt.Location = New System.Drawing.Point(207, 36)
        Me.lblCommnt.Name = "lblCommnt"
        Me.lblCommnt.Size = New System.Drawing.Size(148, 12)
        Me.lblCommnt.TabIndex = 5
        Me.lblCommnt.Text = "度　※ 0.1 ～ 5.0 まで指定可"
        '
        'frmTilt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(391, 116)
        Me.Controls.Add(Me.lblCommnt)
        Me.Controls.Add(Me.TiltUpDown)
        Me.Controls.Add(Me.lblTilt)
        Me.Controls.Add(Me.optRotate_1)
        Me.Controls.Add(Me.optRotate_0)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTilt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "傾き補正"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.TiltUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents optRotate_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optRotate_1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblTilt As System.Windows.Forms.Label
    Friend WithEvents TiltUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCommnt As System.Windows.Forms.Label

End Class
