<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFloorName
    Inherits System.Windows.Forms.Form

    '''<summary>
    '''Required designer variable.
    '''</summary>
    Private components As System.ComponentModel.IContainer

    '''<summary>
    '''Clean up any resources being used.
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFloorName))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.flexFloorName = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblStatic_0 = New System.Windows.Forms.Label
        Me.numKizyun = New System.Windows.Forms.NumericUpDown
        Me.lblComent = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.flexFloorName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numKizyun, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(396, 207)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "登録"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "キャンセル"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'flexFloorName
        '
        Me.flexFloorName.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexFloorName.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flexFloorName.ColumnInfo = resources.GetString("flexFloorName.ColumnInfo")
        Me.flexFloorName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexFloorName.Location = New System.Drawing.Point(12, 12)
        Me.flexFloorName.Name = "flexFloorName"
        Me.flexFloorName.Rows.Count = 10
        Me.flexFloorName.Rows.DefaultSize = 19
        Me.flexFloorName.Size = New System.Drawing.Size(362, 210)
        Me.flexFloorName.StyleInfo = resources.GetString("flexFloorName.StyleInfo")
        Me.flexFloorName.TabIndex = 0
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_0.Location = New System.Drawing.Point(392, 32)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.Size = New System.Drawing.Size(93, 12)
        Me.lblStatic_0.TabIndex = 2
        Me.lblStatic_0.Text = "基準階数の変更："
        '
        'numKizyun
        '
        Me.numKizyun.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.numKizyun.Location = New System.Drawing.Point(491, 29)
        Me.numKizyun.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.numKizyun.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numKizyun.Name = "numKizyun"
        Me.numKizyun.Size = New System.Drawing.Size(41, 20)
        Me.numKizyun.TabIndex = 3
        Me.numKizyun.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numKizyun.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblComent
        '
        Me.lblComent.AutoSize = True
        Me.lblComent.BackColor = System.Drawing.Color.Transparent
        Me.lblComent.ForeColor = System.Drawing.Color.Blue
        Me.lblComent.Location = New System.Drawing.Point(402, 63)
        Me.lblComent.Name = "lblComent"
        Me.lblComent.Size = New System.Drawing.Size(139, 60)
        Me.lblComent.TabIndex = 5
        Me.lblComent.Text = "設定した数値を基準に" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "自動的に ＋１ します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（例） 基準階数が 5 の場合" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　「５Ｆ」 ～ 「８Ｆ」"
        '
        'frmFloorName
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.ClientSize = New System.Drawing.Size(554, 245)
        Me.Controls.Add(Me.lblComent)
        Me.Controls.Add(Me.numKizyun)
        Me.Controls.Add(Me.lblStatic_0)
        Me.Controls.Add(Me.flexFloorName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFloorName"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "系統（階数）名称設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.flexFloorName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numKizyun, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents flexFloorName As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblStatic_0 As System.Windows.Forms.Label
    Friend WithEvents numKizyun As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblComent As System.Windows.Forms.Label

End Class
