<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserSet
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdSyori_0 = New System.Windows.Forms.Button
        Me.cmdSyori_2 = New System.Windows.Forms.Button
        Me.cmdSyori_1 = New System.Windows.Forms.Button
        Me.cmdCansel = New System.Windows.Forms.Button
        Me.cmdSyori_3 = New System.Windows.Forms.Button
        Me.cmdSyori_4 = New System.Windows.Forms.Button
        Me.cmdSyori_5 = New System.Windows.Forms.Button
        Me.cmdSyori_6 = New System.Windows.Forms.Button
        Me.cmdSyori_7 = New System.Windows.Forms.Button
        Me.cmdSyori_8 = New System.Windows.Forms.Button
        Me.cmdSyori_9 = New System.Windows.Forms.Button
        Me.cmdSyori_10 = New System.Windows.Forms.Button
        Me.cmdSyori_11 = New System.Windows.Forms.Button
        Me.cmdSyori_12 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdSyori_0
        '
        Me.cmdSyori_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyori_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_0.Location = New System.Drawing.Point(52, 50)
        Me.cmdSyori_0.Name = "cmdSyori_0"
        Me.cmdSyori_0.Size = New System.Drawing.Size(180, 40)
        Me.cmdSyori_0.TabIndex = 0
        Me.cmdSyori_0.Text = "系統（階数）名称設定"
        Me.cmdSyori_0.UseVisualStyleBackColor = False
        '
        'cmdSyori_2
        '
        Me.cmdSyori_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_2.Enabled = False
        Me.cmdSyori_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyori_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_2.Location = New System.Drawing.Point(52, 210)
        Me.cmdSyori_2.Name = "cmdSyori_2"
        Me.cmdSyori_2.Size = New System.Drawing.Size(180, 40)
        Me.cmdSyori_2.TabIndex = 2
        Me.cmdSyori_2.Text = "ダクト長取得時の余裕率設定"
        Me.cmdSyori_2.UseVisualStyleBackColor = False
        '
        'cmdSyori_1
        '
        Me.cmdSyori_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_1.Enabled = False
        Me.cmdSyori_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyori_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_1.Location = New System.Drawing.Point(52, 130)
        Me.cmdSyori_1.Name = "cmdSyori_1"
        Me.cmdSyori_1.Size = New System.Drawing.Size(180, 40)
        Me.cmdSyori_1.TabIndex = 1
        Me.cmdSyori_1.Text = "面積・気積のまるめ方法の設定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdSyori_1.UseVisualStyleBackColor = False
        '
        'cmdCansel
        '
        Me.cmdCansel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCansel.Location = New System.Drawing.Point(646, 428)
        Me.cmdCansel.Name = "cmdCansel"
        Me.cmdCansel.Size = New System.Drawing.Size(46, 25)
        Me.cmdCansel.TabIndex = 13
        Me.cmdCansel.Text = "戻る"
        Me.cmdCansel.UseVisualStyleBackColor = False
        '
        'cmdSyori_3
        '
        Me.cmdSyori_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyori_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_3.Location = New System.Drawing.Point(52, 290)
        Me.cmdSyori_3.Name = "cmdSyori_3"
        Me.cmdSyori_3.Size = New System.Drawing.Size(180, 40)
        Me.cmdSyori_3.TabIndex = 3
        Me.cmdSyori_3.Text = "電気代、消費税率の設定"
        Me.cmdSyori_3.UseVisualStyleBackColor = False
        '
        'cmdSyori_4
        '
        Me.cmdSyori_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyori_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_4.Location = New System.Drawing.Point(52, 370)
        Me.cmdSyori_4.Name = "cmdSyori_4"
        Me.cmdSyori_4.Size = New System.Drawing.Size(180, 40)
        Me.cmdSyori_4.TabIndex = 4
        Me.cmdSyori_4.Text = "物件階高の設定"
        Me.cmdSyori_4.UseVisualStyleBackColor = False
        '
        'cmdSyori_5
        '
        Me.cmdSyori_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyori_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_5.Location = New System.Drawing.Point(282, 50)
        Me.cmdSyori_5.Name = "cmdSyori_5"
        Me.cmdSyori_5.Size = New System.Drawing.Size(180, 40)
        Me.cmdSyori_5.TabIndex = 5
        Me.cmdSyori_5.Text = "シンボル表示色設定"
        Me.cmdSyori_5.UseVisualStyleBackColor = False
        '
        'cmdSyori_6
        '
        Me.cmdSyori_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyori_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_6.Location = New System.Drawing.Point(282, 130)
        Me.cmdSyori_6.Name = "cmdSyori_6"
        Me.cmdSyori_6.Size = New System.Drawing.Size(180, 40)
        Me.cmdSyori_6.TabIndex = 6
        Me.cmdSyori_6.Text = "初期選択風量ノッチ設定"
        Me.cmdSyori_6.UseVisualStyleBackColor = False
        '
        'cmdSyori_7
        '
        Me.cmdSyori_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyori_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_7.Location = New System.Drawing.Point(282, 210)
        Me.cmdSyori_7.Name = "cmdSyori_7"
        Me.cmdSyori_7.Size = New System.Drawing.Size(180, 40)
        Me.cmdSyori_7.TabIndex = 7
        Me.cmdSyori_7.Text = "回復用データ　保存間隔設定"
        Me.cmdSyori_7.UseVisualStyleBackColor = False
        '
        'cmdSyori_8
        '
        Me.cmdSyori_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyori_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_8.Location = New System.Drawing.Point(282, 290)
        Me.cmdSyori_8.Name = "cmdSyori_8"
        Me.cmdSyori_8.Size = New System.Drawing.Size(180, 40)
        Me.cmdSyori_8.TabIndex = 8
        Me.cmdSyori_8.Text = "プラン図のダクト色設定"
        Me.cmdSyori_8.UseVisualStyleBackColor = False
        '
        'cmdSyori_9
        '
        Me.cmdSyori_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyori_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_9.Location = New System.Drawing.Point(512, 50)
        Me.cmdSyori_9.Name = "cmdSyori_9"
        Me.cmdSyori_9.Size = New System.Drawing.Size(180, 40)
        Me.cmdSyori_9.TabIndex = 10
        Me.cmdSyori_9.Text = "「参考資料」記載設定"
        Me.cmdSyori_9.UseVisualStyleBackColor = False
        '
        'cmdSyori_10
        '
        Me.cmdSyori_10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyori_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_10.Location = New System.Drawing.Point(282, 370)
        Me.cmdSyori_10.Name = "cmdSyori_10"
        Me.cmdSyori_10.Size = New System.Drawing.Size(180, 40)
        Me.cmdSyori_10.TabIndex = 9
        Me.cmdSyori_10.Text = "プラン図見出し設定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(自由設計のみ)"
        Me.cmdSyori_10.UseVisualStyleBackColor = False
        '
        'cmdSyori_11
        '
        Me.cmdSyori_11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyori_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_11.Location = New System.Drawing.Point(512, 130)
        Me.cmdSyori_11.Name = "cmdSyori_11"
        Me.cmdSyori_11.Size = New System.Drawing.Size(180, 40)
        Me.cmdSyori_11.TabIndex = 11
        Me.cmdSyori_11.Text = "出力スペックの設定(PAC用)"
        Me.cmdSyori_11.UseVisualStyleBackColor = False
        '
        'cmdSyori_12
        '
        Me.cmdSyori_12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyori_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_12.Location = New System.Drawing.Point(512, 210)
        Me.cmdSyori_12.Name = "cmdSyori_12"
        Me.cmdSyori_12.Size = New System.Drawing.Size(180, 40)
        Me.cmdSyori_12.TabIndex = 12
        Me.cmdSyori_12.Text = "付属部材のソート設定(空調機用)"
        Me.cmdSyori_12.UseVisualStyleBackColor = False
        '
        'frmUserSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(733, 473)
        Me.Controls.Add(Me.cmdSyori_12)
        Me.Controls.Add(Me.cmdSyori_11)
        Me.Controls.Add(Me.cmdSyori_10)
        Me.Controls.Add(Me.cmdSyori_9)
        Me.Controls.Add(Me.cmdSyori_8)
        Me.Controls.Add(Me.cmdSyori_7)
        Me.Controls.Add(Me.cmdSyori_6)
        Me.Controls.Add(Me.cmdSyori_5)
        Me.Controls.Add(Me.cmdSyori_4)
        Me.Controls.Add(Me.cmdSyori_3)
        Me.Controls.Add(Me.cmdCansel)
        Me.Controls.Add(Me.cmdSyori_1)
        Me.Controls.Add(Me.cmdSyori_2)
        Me.Controls.Add(Me.cmdSyori_0)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "各種ﾕｰｻﾞｰ設定値変更"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdSyori_0 As System.Windows.Forms.Button
    Friend WithEvents cmdSyori_2 As System.Windows.Forms.Button
    Friend WithEvents cmdSyori_1 As System.Windows.Forms.Button
    Friend WithEvents cmdCansel As System.Windows.Forms.Button
    Friend WithEvents cmdSyori_3 As System.Windows.Forms.Button
    Friend WithEvents cmdSyori_4 As System.Windows.Forms.Button
    Friend WithEvents cmdSyori_5 As System.Windows.Forms.Button
    Friend WithEvents cmdSyori_6 As System.Windows.Forms.Button
    Friend WithEvents cmdSyori_7 As System.Windows.Forms.Button
    Friend WithEvents cmdSyori_8 As System.Windows.Forms.Button
    Friend WithEvents cmdSyori_9 As System.Windows.Forms.Button
    Friend WithEvents cmdSyori_10 As System.Windows.Forms.Button
    Friend WithEvents cmdSyori_11 As System.Windows.Forms.Button
    Friend WithEvents cmdSyori_12 As System.Windows.Forms.Button
End Class
