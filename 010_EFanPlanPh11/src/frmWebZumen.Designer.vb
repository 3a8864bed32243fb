<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWebZumen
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
        Me.flexKiki = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.lblDummy = New System.Windows.Forms.Label()
        Me.cmdSelect_1 = New System.Windows.Forms.Button()
        Me.cmdSelect_0 = New System.Windows.Forms.Button()
        Me.cmdDisplay = New System.Windows.Forms.Button()
        Me.lblKanri = New System.Windows.Forms.Label()
        Me.lblStatic_0 = New System.Windows.Forms.Label()
        Me.lblStatic_1 = New System.Windows.Forms.Label()
        Me.lblKenName = New System.Windows.Forms.Label()
        CType(Me.flexKiki, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'flexKiki
        '
        Me.flexKiki.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexKiki.Location = New System.Drawing.Point(41, 51)
        Me.flexKiki.Name = "flexKiki"
        Me.flexKiki.Rows.DefaultSize = 16
        Me.flexKiki.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.flexKiki.Size = New System.Drawing.Size(716, 431)
        Me.flexKiki.TabIndex = 0
        '
        'cmdOK
        '
        Me.cmdOK.AutoSize = True
        Me.cmdOK.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdOK.Location = New System.Drawing.Point(182, 545)
        Me.cmdOK.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(189, 27)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "製品仕様図ダウンロード開始"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(659, 545)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(93, 27)
        Me.cmdExit.TabIndex = 3
        Me.cmdExit.Text = "戻る"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(742, 35)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 329
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'cmdSelect_1
        '
        Me.cmdSelect_1.AutoSize = True
        Me.cmdSelect_1.BackColor = System.Drawing.Color.Transparent
        Me.cmdSelect_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelect_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSelect_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelect_1.Location = New System.Drawing.Point(41, 545)
        Me.cmdSelect_1.Name = "cmdSelect_1"
        Me.cmdSelect_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelect_1.Size = New System.Drawing.Size(97, 27)
        Me.cmdSelect_1.TabIndex = 331
        Me.cmdSelect_1.Text = "全選択解除"
        Me.cmdSelect_1.UseVisualStyleBackColor = False
        '
        'cmdSelect_0
        '
        Me.cmdSelect_0.AutoSize = True
        Me.cmdSelect_0.BackColor = System.Drawing.Color.Transparent
        Me.cmdSelect_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelect_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSelect_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelect_0.Location = New System.Drawing.Point(41, 505)
        Me.cmdSelect_0.Name = "cmdSelect_0"
        Me.cmdSelect_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelect_0.Size = New System.Drawing.Size(97, 27)
        Me.cmdSelect_0.TabIndex = 330
        Me.cmdSelect_0.Text = "全選択"
        Me.cmdSelect_0.UseVisualStyleBackColor = False
        '
        'cmdDisplay
        '
        Me.cmdDisplay.AutoSize = True
        Me.cmdDisplay.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDisplay.Location = New System.Drawing.Point(417, 545)
        Me.cmdDisplay.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdDisplay.Name = "cmdDisplay"
        Me.cmdDisplay.Size = New System.Drawing.Size(189, 27)
        Me.cmdDisplay.TabIndex = 333
        Me.cmdDisplay.Text = "製品仕様図表示（選択行）"
        Me.cmdDisplay.UseVisualStyleBackColor = True
        '
        'lblKanri
        '
        Me.lblKanri.AutoSize = True
        Me.lblKanri.Location = New System.Drawing.Point(100, 22)
        Me.lblKanri.Name = "lblKanri"
        Me.lblKanri.Size = New System.Drawing.Size(0, 12)
        Me.lblKanri.TabIndex = 334
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.Location = New System.Drawing.Point(46, 22)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.Size = New System.Drawing.Size(49, 12)
        Me.lblStatic_0.TabIndex = 335
        Me.lblStatic_0.Text = "管理No："
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.Location = New System.Drawing.Point(203, 22)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.Size = New System.Drawing.Size(43, 12)
        Me.lblStatic_1.TabIndex = 336
        Me.lblStatic_1.Text = "件　名："
        '
        'lblKenName
        '
        Me.lblKenName.AutoSize = True
        Me.lblKenName.Location = New System.Drawing.Point(258, 22)
        Me.lblKenName.Name = "lblKenName"
        Me.lblKenName.Size = New System.Drawing.Size(0, 12)
        Me.lblKenName.TabIndex = 337
        '
        'frmWebZumen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(793, 597)
        Me.Controls.Add(Me.lblKenName)
        Me.Controls.Add(Me.lblStatic_1)
        Me.Controls.Add(Me.lblStatic_0)
        Me.Controls.Add(Me.lblKanri)
        Me.Controls.Add(Me.cmdDisplay)
        Me.Controls.Add(Me.cmdSelect_1)
        Me.Controls.Add(Me.cmdSelect_0)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.flexKiki)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmWebZumen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "製品仕様図ダウンロード"
        CType(Me.flexKiki, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents flexKiki As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Public WithEvents cmdSelect_1 As System.Windows.Forms.Button
    Public WithEvents cmdSelect_0 As System.Windows.Forms.Button
    Friend WithEvents cmdDisplay As System.Windows.Forms.Button
    Friend WithEvents lblKanri As System.Windows.Forms.Label
    Friend WithEvents lblStatic_0 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_1 As System.Windows.Forms.Label
    Friend WithEvents lblKenName As System.Windows.Forms.Label
End Class
