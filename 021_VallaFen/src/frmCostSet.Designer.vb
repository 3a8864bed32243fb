<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCostSet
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
        Me.gpRun = New System.Windows.Forms.GroupBox()
        Me.txtRunCost = New System.Windows.Forms.TextBox()
        Me.lblStatic_1 = New System.Windows.Forms.Label()
        Me.lblStatic_0 = New System.Windows.Forms.Label()
        Me.gpTax = New System.Windows.Forms.GroupBox()
        Me.gpDisp = New System.Windows.Forms.GroupBox()
        Me.optDisp_1 = New System.Windows.Forms.RadioButton()
        Me.optDisp_0 = New System.Windows.Forms.RadioButton()
        Me.txtTax = New System.Windows.Forms.TextBox()
        Me.lblStatic_4 = New System.Windows.Forms.Label()
        Me.lblStatic_3 = New System.Windows.Forms.Label()
        Me.lblStatic_2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gpRun.SuspendLayout()
        Me.gpTax.SuspendLayout()
        Me.gpDisp.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(277, 208)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 29)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'gpRun
        '
        Me.gpRun.BackColor = System.Drawing.Color.Transparent
        Me.gpRun.Controls.Add(Me.txtRunCost)
        Me.gpRun.Controls.Add(Me.lblStatic_1)
        Me.gpRun.Controls.Add(Me.lblStatic_0)
        Me.gpRun.Location = New System.Drawing.Point(42, 26)
        Me.gpRun.Name = "gpRun"
        Me.gpRun.Size = New System.Drawing.Size(380, 71)
        Me.gpRun.TabIndex = 0
        Me.gpRun.TabStop = False
        Me.gpRun.Text = "【電気代】"
        '
        'txtRunCost
        '
        Me.txtRunCost.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtRunCost.Location = New System.Drawing.Point(140, 26)
        Me.txtRunCost.Name = "txtRunCost"
        Me.txtRunCost.Size = New System.Drawing.Size(53, 20)
        Me.txtRunCost.TabIndex = 0
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.Location = New System.Drawing.Point(202, 29)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.Size = New System.Drawing.Size(58, 13)
        Me.lblStatic_1.TabIndex = 4
        Me.lblStatic_1.Text = "円／ｋWh"
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_0.Location = New System.Drawing.Point(28, 29)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.Size = New System.Drawing.Size(106, 13)
        Me.lblStatic_0.TabIndex = 3
        Me.lblStatic_0.Text = "電気代/月（税込）"
        '
        'gpTax
        '
        Me.gpTax.BackColor = System.Drawing.Color.Transparent
        Me.gpTax.Controls.Add(Me.gpDisp)
        Me.gpTax.Controls.Add(Me.txtTax)
        Me.gpTax.Controls.Add(Me.lblStatic_4)
        Me.gpTax.Controls.Add(Me.lblStatic_3)
        Me.gpTax.Controls.Add(Me.lblStatic_2)
        Me.gpTax.Location = New System.Drawing.Point(42, 115)
        Me.gpTax.Name = "gpTax"
        Me.gpTax.Size = New System.Drawing.Size(380, 69)
        Me.gpTax.TabIndex = 1
        Me.gpTax.TabStop = False
        Me.gpTax.Text = "【消費税】"
        '
        'gpDisp
        '
        Me.gpDisp.Controls.Add(Me.optDisp_1)
        Me.gpDisp.Controls.Add(Me.optDisp_0)
        Me.gpDisp.Location = New System.Drawing.Point(140, 70)
        Me.gpDisp.Name = "gpDisp"
        Me.gpDisp.Size = New System.Drawing.Size(224, 51)
        Me.gpDisp.TabIndex = 1
        Me.gpDisp.TabStop = False
        Me.gpDisp.Visible = False
        '
        'optDisp_1
        '
        Me.optDisp_1.AutoSize = True
        Me.optDisp_1.Location = New System.Drawing.Point(121, 17)
        Me.optDisp_1.Name = "optDisp_1"
        Me.optDisp_1.Size = New System.Drawing.Size(82, 17)
        Me.optDisp_1.TabIndex = 1
        Me.optDisp_1.Text = "表示しない"
        Me.optDisp_1.UseVisualStyleBackColor = True
        '
        'optDisp_0
        '
        Me.optDisp_0.AutoSize = True
        Me.optDisp_0.Location = New System.Drawing.Point(19, 17)
        Me.optDisp_0.Name = "optDisp_0"
        Me.optDisp_0.Size = New System.Drawing.Size(72, 17)
        Me.optDisp_0.TabIndex = 0
        Me.optDisp_0.Text = "表示する"
        Me.optDisp_0.UseVisualStyleBackColor = True
        '
        'txtTax
        '
        Me.txtTax.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtTax.Location = New System.Drawing.Point(140, 30)
        Me.txtTax.Name = "txtTax"
        Me.txtTax.Size = New System.Drawing.Size(53, 20)
        Me.txtTax.TabIndex = 0
        '
        'lblStatic_4
        '
        Me.lblStatic_4.AutoSize = True
        Me.lblStatic_4.Location = New System.Drawing.Point(28, 83)
        Me.lblStatic_4.Name = "lblStatic_4"
        Me.lblStatic_4.Size = New System.Drawing.Size(95, 26)
        Me.lblStatic_4.TabIndex = 8
        Me.lblStatic_4.Text = "見積書に" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "消費税率を表示"
        Me.lblStatic_4.Visible = False
        '
        'lblStatic_3
        '
        Me.lblStatic_3.AutoSize = True
        Me.lblStatic_3.Location = New System.Drawing.Point(202, 33)
        Me.lblStatic_3.Name = "lblStatic_3"
        Me.lblStatic_3.Size = New System.Drawing.Size(20, 13)
        Me.lblStatic_3.TabIndex = 7
        Me.lblStatic_3.Text = "％"
        '
        'lblStatic_2
        '
        Me.lblStatic_2.AutoSize = True
        Me.lblStatic_2.Location = New System.Drawing.Point(28, 37)
        Me.lblStatic_2.Name = "lblStatic_2"
        Me.lblStatic_2.Size = New System.Drawing.Size(86, 13)
        Me.lblStatic_2.TabIndex = 6
        Me.lblStatic_2.Text = "消費税率（％）"
        '
        'frmCostSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.VallaFen.My.Resources.Resources.BackStoneLight
        Me.ClientSize = New System.Drawing.Size(462, 249)
        Me.Controls.Add(Me.gpTax)
        Me.Controls.Add(Me.gpRun)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCostSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "電気代、消費税率の設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gpRun.ResumeLayout(False)
        Me.gpRun.PerformLayout()
        Me.gpTax.ResumeLayout(False)
        Me.gpTax.PerformLayout()
        Me.gpDisp.ResumeLayout(False)
        Me.gpDisp.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents gpRun As System.Windows.Forms.GroupBox
    Friend WithEvents txtRunCost As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic_1 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_0 As System.Windows.Forms.Label
    Friend WithEvents gpTax As System.Windows.Forms.GroupBox
    Friend WithEvents gpDisp As System.Windows.Forms.GroupBox
    Friend WithEvents optDisp_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optDisp_0 As System.Windows.Forms.RadioButton
    Friend WithEvents txtTax As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic_4 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_3 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_2 As System.Windows.Forms.Label

End Class
