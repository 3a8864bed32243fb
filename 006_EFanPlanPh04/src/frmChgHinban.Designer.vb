<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChgHinban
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
        Me.flexHinban = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblDummy = New System.Windows.Forms.Label()
        Me.lblStatic_01 = New System.Windows.Forms.Label()
        Me.lblStatic_02 = New System.Windows.Forms.Label()
        Me.lblOrgHinban = New System.Windows.Forms.Label()
        Me.lblOrgHinmei = New System.Windows.Forms.Label()
        Me.lblNewHinban = New System.Windows.Forms.Label()
        Me.lblNewHinmei = New System.Windows.Forms.Label()
        Me.lblStatic_03 = New System.Windows.Forms.Label()
        Me.lblStatic_04 = New System.Windows.Forms.Label()
        Me.lblStatic_05 = New System.Windows.Forms.Label()
        Me.lblQhi_Ten = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.flexHinban, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(620, 333)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'flexHinban
        '
        Me.flexHinban.ColumnInfo = "2,0,0,0,0,80,Columns:"
        Me.flexHinban.Location = New System.Drawing.Point(25, 98)
        Me.flexHinban.Name = "flexHinban"
        Me.flexHinban.Rows.Count = 2
        Me.flexHinban.Rows.DefaultSize = 16
        Me.flexHinban.Size = New System.Drawing.Size(738, 229)
        Me.flexHinban.TabIndex = 95
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(493, 62)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 328
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'lblStatic_01
        '
        Me.lblStatic_01.AutoSize = True
        Me.lblStatic_01.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_01.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_01.Location = New System.Drawing.Point(32, 23)
        Me.lblStatic_01.Name = "lblStatic_01"
        Me.lblStatic_01.Size = New System.Drawing.Size(53, 13)
        Me.lblStatic_01.TabIndex = 329
        Me.lblStatic_01.Text = "変更前："
        '
        'lblStatic_02
        '
        Me.lblStatic_02.AutoSize = True
        Me.lblStatic_02.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_02.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_02.Location = New System.Drawing.Point(32, 46)
        Me.lblStatic_02.Name = "lblStatic_02"
        Me.lblStatic_02.Size = New System.Drawing.Size(53, 13)
        Me.lblStatic_02.TabIndex = 330
        Me.lblStatic_02.Text = "変更後："
        '
        'lblOrgHinban
        '
        Me.lblOrgHinban.BackColor = System.Drawing.Color.Transparent
        Me.lblOrgHinban.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOrgHinban.Location = New System.Drawing.Point(91, 23)
        Me.lblOrgHinban.Name = "lblOrgHinban"
        Me.lblOrgHinban.Size = New System.Drawing.Size(235, 13)
        Me.lblOrgHinban.TabIndex = 331
        Me.lblOrgHinban.Text = "FY-4567890123"
        '
        'lblOrgHinmei
        '
        Me.lblOrgHinmei.AutoSize = True
        Me.lblOrgHinmei.BackColor = System.Drawing.Color.Transparent
        Me.lblOrgHinmei.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblOrgHinmei.Location = New System.Drawing.Point(197, 23)
        Me.lblOrgHinmei.Name = "lblOrgHinmei"
        Me.lblOrgHinmei.Size = New System.Drawing.Size(53, 13)
        Me.lblOrgHinmei.TabIndex = 332
        Me.lblOrgHinmei.Text = "変更前："
        '
        'lblNewHinban
        '
        Me.lblNewHinban.BackColor = System.Drawing.Color.Transparent
        Me.lblNewHinban.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNewHinban.Location = New System.Drawing.Point(91, 46)
        Me.lblNewHinban.Name = "lblNewHinban"
        Me.lblNewHinban.Size = New System.Drawing.Size(235, 13)
        Me.lblNewHinban.TabIndex = 333
        Me.lblNewHinban.Text = "FY-45678901234567890123456789012"
        '
        'lblNewHinmei
        '
        Me.lblNewHinmei.AutoSize = True
        Me.lblNewHinmei.BackColor = System.Drawing.Color.Transparent
        Me.lblNewHinmei.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNewHinmei.Location = New System.Drawing.Point(197, 46)
        Me.lblNewHinmei.Name = "lblNewHinmei"
        Me.lblNewHinmei.Size = New System.Drawing.Size(53, 13)
        Me.lblNewHinmei.TabIndex = 334
        Me.lblNewHinmei.Text = "変更前："
        '
        'lblStatic_03
        '
        Me.lblStatic_03.AutoSize = True
        Me.lblStatic_03.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_03.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_03.Location = New System.Drawing.Point(22, 82)
        Me.lblStatic_03.Name = "lblStatic_03"
        Me.lblStatic_03.Size = New System.Drawing.Size(187, 13)
        Me.lblStatic_03.TabIndex = 335
        Me.lblStatic_03.Text = "【変更箇所一覧】　（上段：変更前"
        '
        'lblStatic_04
        '
        Me.lblStatic_04.AutoSize = True
        Me.lblStatic_04.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_04.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_04.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic_04.Location = New System.Drawing.Point(215, 82)
        Me.lblStatic_04.Name = "lblStatic_04"
        Me.lblStatic_04.Size = New System.Drawing.Size(79, 13)
        Me.lblStatic_04.TabIndex = 336
        Me.lblStatic_04.Text = "下段：変更後"
        '
        'lblStatic_05
        '
        Me.lblStatic_05.AutoSize = True
        Me.lblStatic_05.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_05.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_05.Location = New System.Drawing.Point(290, 82)
        Me.lblStatic_05.Name = "lblStatic_05"
        Me.lblStatic_05.Size = New System.Drawing.Size(14, 13)
        Me.lblStatic_05.TabIndex = 337
        Me.lblStatic_05.Text = "）"
        '
        'lblQhi_Ten
        '
        Me.lblQhi_Ten.AutoSize = True
        Me.lblQhi_Ten.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQhi_Ten.ForeColor = System.Drawing.Color.Red
        Me.lblQhi_Ten.Location = New System.Drawing.Point(44, 64)
        Me.lblQhi_Ten.Name = "lblQhi_Ten"
        Me.lblQhi_Ten.Size = New System.Drawing.Size(562, 13)
        Me.lblQhi_Ten.TabIndex = 338
        Me.lblQhi_Ten.Text = "※Q-hiﾌｧﾝ壁設置と天埋設置の切替え時には、ダクト部材関連は初期化されますので、再設定してください。"
        Me.lblQhi_Ten.Visible = False
        '
        'frmChgHinban
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(778, 371)
        Me.Controls.Add(Me.lblQhi_Ten)
        Me.Controls.Add(Me.lblStatic_05)
        Me.Controls.Add(Me.lblStatic_04)
        Me.Controls.Add(Me.lblStatic_03)
        Me.Controls.Add(Me.lblNewHinmei)
        Me.Controls.Add(Me.lblNewHinban)
        Me.Controls.Add(Me.lblOrgHinmei)
        Me.Controls.Add(Me.lblOrgHinban)
        Me.Controls.Add(Me.lblStatic_02)
        Me.Controls.Add(Me.lblStatic_01)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.flexHinban)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChgHinban"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "変更品番の確認"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.flexHinban, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents flexHinban As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Friend WithEvents lblStatic_01 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_02 As System.Windows.Forms.Label
    Friend WithEvents lblOrgHinban As System.Windows.Forms.Label
    Friend WithEvents lblOrgHinmei As System.Windows.Forms.Label
    Friend WithEvents lblNewHinban As System.Windows.Forms.Label
    Friend WithEvents lblNewHinmei As System.Windows.Forms.Label
    Friend WithEvents lblStatic_03 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_04 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_05 As System.Windows.Forms.Label
    Friend WithEvents lblQhi_Ten As System.Windows.Forms.Label

End Class
