<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMituLog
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMituLog))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmd_Del = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.cmdSelect_1 = New System.Windows.Forms.Button()
        Me.cmdSelect_0 = New System.Windows.Forms.Button()
        Me.lblDummy = New System.Windows.Forms.Label()
        Me.flexMituLog = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraMess = New System.Windows.Forms.Panel()
        Me.lblMessKen = New System.Windows.Forms.Label()
        Me.lblMess = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.flexMituLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMess.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 59.41177!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.58823!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmd_Del, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(545, 389)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(189, 27)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'cmd_Del
        '
        Me.cmd_Del.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmd_Del.Location = New System.Drawing.Point(3, 3)
        Me.cmd_Del.Name = "cmd_Del"
        Me.cmd_Del.Size = New System.Drawing.Size(106, 21)
        Me.cmd_Del.TabIndex = 4
        Me.cmd_Del.Text = "選択データ削除"
        Me.cmd_Del.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(117, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "閉じる"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'cmdSelect_1
        '
        Me.cmdSelect_1.Location = New System.Drawing.Point(174, 391)
        Me.cmdSelect_1.Name = "cmdSelect_1"
        Me.cmdSelect_1.Size = New System.Drawing.Size(100, 22)
        Me.cmdSelect_1.TabIndex = 2
        Me.cmdSelect_1.Text = "全選択解除"
        Me.cmdSelect_1.UseVisualStyleBackColor = True
        '
        'cmdSelect_0
        '
        Me.cmdSelect_0.Location = New System.Drawing.Point(49, 391)
        Me.cmdSelect_0.Name = "cmdSelect_0"
        Me.cmdSelect_0.Size = New System.Drawing.Size(100, 22)
        Me.cmdSelect_0.TabIndex = 1
        Me.cmdSelect_0.Text = "全選択"
        Me.cmdSelect_0.UseVisualStyleBackColor = True
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Location = New System.Drawing.Point(777, 366)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(13, 12)
        Me.lblDummy.TabIndex = 162
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'flexMituLog
        '
        Me.flexMituLog.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexMituLog.AllowEditing = False
        Me.flexMituLog.ColumnInfo = "9,1,0,0,0,90,Columns:7{Style:""Format:""""G"""";DataType:System.DateTime;TextAlign" & _
            ":LeftCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flexMituLog.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.flexMituLog.Location = New System.Drawing.Point(22, 7)
        Me.flexMituLog.Name = "flexMituLog"
        Me.flexMituLog.Rows.Count = 2
        Me.flexMituLog.Rows.DefaultSize = 18
        Me.flexMituLog.Size = New System.Drawing.Size(721, 377)
        Me.flexMituLog.StyleInfo = resources.GetString("flexMituLog.StyleInfo")
        Me.flexMituLog.TabIndex = 364
        '
        'fraMess
        '
        Me.fraMess.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.fraMess.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fraMess.Controls.Add(Me.lblMessKen)
        Me.fraMess.Controls.Add(Me.lblMess)
        Me.fraMess.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraMess.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMess.Location = New System.Drawing.Point(229, 146)
        Me.fraMess.Name = "fraMess"
        Me.fraMess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMess.Size = New System.Drawing.Size(353, 133)
        Me.fraMess.TabIndex = 365
        Me.fraMess.Visible = False
        '
        'lblMessKen
        '
        Me.lblMessKen.BackColor = System.Drawing.Color.Transparent
        Me.lblMessKen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMessKen.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessKen.ForeColor = System.Drawing.Color.Black
        Me.lblMessKen.Location = New System.Drawing.Point(16, 67)
        Me.lblMessKen.Name = "lblMessKen"
        Me.lblMessKen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMessKen.Size = New System.Drawing.Size(321, 51)
        Me.lblMessKen.TabIndex = 116
        Me.lblMessKen.Text = "Label2"
        '
        'lblMess
        '
        Me.lblMess.BackColor = System.Drawing.Color.Transparent
        Me.lblMess.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMess.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMess.ForeColor = System.Drawing.Color.Black
        Me.lblMess.Location = New System.Drawing.Point(16, 19)
        Me.lblMess.Name = "lblMess"
        Me.lblMess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMess.Size = New System.Drawing.Size(321, 37)
        Me.lblMess.TabIndex = 115
        Me.lblMess.Text = "Label1"
        Me.lblMess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMituLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(754, 425)
        Me.Controls.Add(Me.fraMess)
        Me.Controls.Add(Me.flexMituLog)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.cmdSelect_1)
        Me.Controls.Add(Me.cmdSelect_0)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMituLog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "印字「無」設定のログ表示"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.flexMituLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMess.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmd_Del As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents cmdSelect_1 As System.Windows.Forms.Button
    Friend WithEvents cmdSelect_0 As System.Windows.Forms.Button
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Friend WithEvents flexMituLog As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents fraMess As System.Windows.Forms.Panel
    Public WithEvents lblMessKen As System.Windows.Forms.Label
    Public WithEvents lblMess As System.Windows.Forms.Label
End Class
