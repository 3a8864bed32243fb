<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRevisionSet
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
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.panRevision = New System.Windows.Forms.Panel()
        Me.lblRevision_Date = New System.Windows.Forms.Label()
        Me.lblStatic_11 = New System.Windows.Forms.Label()
        Me.optRevision_0 = New System.Windows.Forms.RadioButton()
        Me.optRevision_1 = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panRevision.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(209, 178)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(98, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(10, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInfo.ForeColor = System.Drawing.Color.Black
        Me.lblInfo.Location = New System.Drawing.Point(39, 26)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(244, 32)
        Me.lblInfo.TabIndex = 8
        Me.lblInfo.Text = "価格の設定をしてください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　（ダクトの組合せに影響がある為）"
        '
        'panRevision
        '
        Me.panRevision.Controls.Add(Me.lblRevision_Date)
        Me.panRevision.Controls.Add(Me.lblStatic_11)
        Me.panRevision.Controls.Add(Me.optRevision_0)
        Me.panRevision.Controls.Add(Me.optRevision_1)
        Me.panRevision.Location = New System.Drawing.Point(45, 86)
        Me.panRevision.Name = "panRevision"
        Me.panRevision.Size = New System.Drawing.Size(230, 67)
        Me.panRevision.TabIndex = 10
        '
        'lblRevision_Date
        '
        Me.lblRevision_Date.AutoSize = True
        Me.lblRevision_Date.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRevision_Date.ForeColor = System.Drawing.Color.Red
        Me.lblRevision_Date.Location = New System.Drawing.Point(90, 10)
        Me.lblRevision_Date.Name = "lblRevision_Date"
        Me.lblRevision_Date.Size = New System.Drawing.Size(101, 16)
        Me.lblRevision_Date.TabIndex = 3
        Me.lblRevision_Date.Text = "(2019/07/1)"
        '
        'lblStatic_11
        '
        Me.lblStatic_11.AutoSize = True
        Me.lblStatic_11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_11.ForeColor = System.Drawing.Color.Red
        Me.lblStatic_11.Location = New System.Drawing.Point(10, 10)
        Me.lblStatic_11.Name = "lblStatic_11"
        Me.lblStatic_11.Size = New System.Drawing.Size(76, 16)
        Me.lblStatic_11.TabIndex = 2
        Me.lblStatic_11.Text = "価格改定"
        '
        'optRevision_0
        '
        Me.optRevision_0.AutoSize = True
        Me.optRevision_0.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optRevision_0.ForeColor = System.Drawing.Color.Red
        Me.optRevision_0.Location = New System.Drawing.Point(130, 36)
        Me.optRevision_0.Name = "optRevision_0"
        Me.optRevision_0.Size = New System.Drawing.Size(77, 20)
        Me.optRevision_0.TabIndex = 1
        Me.optRevision_0.TabStop = True
        Me.optRevision_0.Text = "改定後"
        Me.optRevision_0.UseVisualStyleBackColor = True
        '
        'optRevision_1
        '
        Me.optRevision_1.AutoSize = True
        Me.optRevision_1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optRevision_1.ForeColor = System.Drawing.Color.Red
        Me.optRevision_1.Location = New System.Drawing.Point(35, 36)
        Me.optRevision_1.Name = "optRevision_1"
        Me.optRevision_1.Size = New System.Drawing.Size(77, 20)
        Me.optRevision_1.TabIndex = 0
        Me.optRevision_1.TabStop = True
        Me.optRevision_1.Text = "改定前"
        Me.optRevision_1.UseVisualStyleBackColor = True
        '
        'frmRevisionSet
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(330, 219)
        Me.Controls.Add(Me.panRevision)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRevisionSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "価格設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.panRevision.ResumeLayout(False)
        Me.panRevision.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents panRevision As System.Windows.Forms.Panel
    Friend WithEvents lblRevision_Date As System.Windows.Forms.Label
    Friend WithEvents lblStatic_11 As System.Windows.Forms.Label
    Friend WithEvents optRevision_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optRevision_1 As System.Windows.Forms.RadioButton
End Class
