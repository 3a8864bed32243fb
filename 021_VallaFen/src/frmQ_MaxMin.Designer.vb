<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQ_MaxMin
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.panQ_MaxMin = New System.Windows.Forms.Panel()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.optQ_MaxMin_0 = New System.Windows.Forms.RadioButton()
        Me.optQ_MaxMin_1 = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panQ_MaxMin.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(152, 246)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 29)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(88, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'panQ_MaxMin
        '
        Me.panQ_MaxMin.Controls.Add(Me.optQ_MaxMin_1)
        Me.panQ_MaxMin.Controls.Add(Me.optQ_MaxMin_0)
        Me.panQ_MaxMin.Controls.Add(Me.lblComment)
        Me.panQ_MaxMin.Location = New System.Drawing.Point(31, 33)
        Me.panQ_MaxMin.Name = "panQ_MaxMin"
        Me.panQ_MaxMin.Size = New System.Drawing.Size(276, 178)
        Me.panQ_MaxMin.TabIndex = 0
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblComment.ForeColor = System.Drawing.Color.Blue
        Me.lblComment.Location = New System.Drawing.Point(20, 25)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(241, 26)
        Me.lblComment.TabIndex = 0
        Me.lblComment.Text = "※複数の風量ノッチがある機種に対して、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　初期値で選択するノッチを設定してください。"
        '
        'optQ_MaxMin_0
        '
        Me.optQ_MaxMin_0.AutoSize = True
        Me.optQ_MaxMin_0.Location = New System.Drawing.Point(58, 80)
        Me.optQ_MaxMin_0.Name = "optQ_MaxMin_0"
        Me.optQ_MaxMin_0.Size = New System.Drawing.Size(125, 17)
        Me.optQ_MaxMin_0.TabIndex = 0
        Me.optQ_MaxMin_0.TabStop = True
        Me.optQ_MaxMin_0.Text = "最大ノッチ（ex. 強）"
        Me.optQ_MaxMin_0.UseVisualStyleBackColor = True
        '
        'optQ_MaxMin_1
        '
        Me.optQ_MaxMin_1.AutoSize = True
        Me.optQ_MaxMin_1.Location = New System.Drawing.Point(58, 122)
        Me.optQ_MaxMin_1.Name = "optQ_MaxMin_1"
        Me.optQ_MaxMin_1.Size = New System.Drawing.Size(125, 17)
        Me.optQ_MaxMin_1.TabIndex = 1
        Me.optQ_MaxMin_1.TabStop = True
        Me.optQ_MaxMin_1.Text = "最小ノッチ（ex. 弱）"
        Me.optQ_MaxMin_1.UseVisualStyleBackColor = True
        '
        'frmQ_MaxMin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(337, 287)
        Me.Controls.Add(Me.panQ_MaxMin)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQ_MaxMin"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "初期選択風量ノッチ設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.panQ_MaxMin.ResumeLayout(False)
        Me.panQ_MaxMin.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents panQ_MaxMin As System.Windows.Forms.Panel
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents optQ_MaxMin_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optQ_MaxMin_0 As System.Windows.Forms.RadioButton

End Class
