<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPropArea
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPropArea))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.panKanki_0 = New System.Windows.Forms.Panel()
        Me.pan_ApplyKbn = New System.Windows.Forms.Panel()
        Me.optApplyKbn_0 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_6 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_5 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_4 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_3 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_2 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_1 = New System.Windows.Forms.RadioButton()
        Me.lblRoomListTytle = New System.Windows.Forms.Label()
        Me.flexAreaCalc = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.panKanki_1 = New System.Windows.Forms.Panel()
        Me.flexRoomK = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optKanki_1 = New System.Windows.Forms.RadioButton()
        Me.optKanki_0 = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panKanki_0.SuspendLayout()
        Me.pan_ApplyKbn.SuspendLayout()
        CType(Me.flexAreaCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panKanki_1.SuspendLayout()
        CType(Me.flexRoomK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(536, 199)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(76, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(4, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'panKanki_0
        '
        Me.panKanki_0.BackColor = System.Drawing.Color.Transparent
        Me.panKanki_0.Controls.Add(Me.pan_ApplyKbn)
        Me.panKanki_0.Controls.Add(Me.lblRoomListTytle)
        Me.panKanki_0.Controls.Add(Me.flexAreaCalc)
        Me.panKanki_0.Location = New System.Drawing.Point(0, 40)
        Me.panKanki_0.Name = "panKanki_0"
        Me.panKanki_0.Size = New System.Drawing.Size(612, 141)
        Me.panKanki_0.TabIndex = 313
        '
        'pan_ApplyKbn
        '
        Me.pan_ApplyKbn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_0)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_6)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_5)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_4)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_3)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_2)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_1)
        Me.pan_ApplyKbn.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pan_ApplyKbn.Location = New System.Drawing.Point(83, 6)
        Me.pan_ApplyKbn.Name = "pan_ApplyKbn"
        Me.pan_ApplyKbn.Size = New System.Drawing.Size(429, 28)
        Me.pan_ApplyKbn.TabIndex = 340
        '
        'optApplyKbn_0
        '
        Me.optApplyKbn_0.AutoSize = True
        Me.optApplyKbn_0.Checked = True
        Me.optApplyKbn_0.Location = New System.Drawing.Point(10, 5)
        Me.optApplyKbn_0.Name = "optApplyKbn_0"
        Me.optApplyKbn_0.Size = New System.Drawing.Size(48, 17)
        Me.optApplyKbn_0.TabIndex = 0
        Me.optApplyKbn_0.TabStop = True
        Me.optApplyKbn_0.Text = "全て"
        Me.optApplyKbn_0.UseVisualStyleBackColor = True
        '
        'optApplyKbn_6
        '
        Me.optApplyKbn_6.AutoSize = True
        Me.optApplyKbn_6.Enabled = False
        Me.optApplyKbn_6.Location = New System.Drawing.Point(360, 5)
        Me.optApplyKbn_6.Name = "optApplyKbn_6"
        Me.optApplyKbn_6.Size = New System.Drawing.Size(60, 17)
        Me.optApplyKbn_6.TabIndex = 6
        Me.optApplyKbn_6.Text = "共用６"
        Me.optApplyKbn_6.UseVisualStyleBackColor = True
        '
        'optApplyKbn_5
        '
        Me.optApplyKbn_5.AutoSize = True
        Me.optApplyKbn_5.Enabled = False
        Me.optApplyKbn_5.Location = New System.Drawing.Point(300, 5)
        Me.optApplyKbn_5.Name = "optApplyKbn_5"
        Me.optApplyKbn_5.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_5.TabIndex = 5
        Me.optApplyKbn_5.Text = "共用5"
        Me.optApplyKbn_5.UseVisualStyleBackColor = True
        '
        'optApplyKbn_4
        '
        Me.optApplyKbn_4.AutoSize = True
        Me.optApplyKbn_4.Enabled = False
        Me.optApplyKbn_4.Location = New System.Drawing.Point(240, 5)
        Me.optApplyKbn_4.Name = "optApplyKbn_4"
        Me.optApplyKbn_4.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_4.TabIndex = 4
        Me.optApplyKbn_4.Text = "共用4"
        Me.optApplyKbn_4.UseVisualStyleBackColor = True
        '
        'optApplyKbn_3
        '
        Me.optApplyKbn_3.AutoSize = True
        Me.optApplyKbn_3.Enabled = False
        Me.optApplyKbn_3.Location = New System.Drawing.Point(180, 5)
        Me.optApplyKbn_3.Name = "optApplyKbn_3"
        Me.optApplyKbn_3.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_3.TabIndex = 3
        Me.optApplyKbn_3.Text = "共用3"
        Me.optApplyKbn_3.UseVisualStyleBackColor = True
        '
        'optApplyKbn_2
        '
        Me.optApplyKbn_2.AutoSize = True
        Me.optApplyKbn_2.Enabled = False
        Me.optApplyKbn_2.Location = New System.Drawing.Point(120, 5)
        Me.optApplyKbn_2.Name = "optApplyKbn_2"
        Me.optApplyKbn_2.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_2.TabIndex = 2
        Me.optApplyKbn_2.Text = "共用2"
        Me.optApplyKbn_2.UseVisualStyleBackColor = True
        '
        'optApplyKbn_1
        '
        Me.optApplyKbn_1.AutoSize = True
        Me.optApplyKbn_1.Location = New System.Drawing.Point(60, 5)
        Me.optApplyKbn_1.Name = "optApplyKbn_1"
        Me.optApplyKbn_1.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_1.TabIndex = 1
        Me.optApplyKbn_1.Text = "共用1"
        Me.optApplyKbn_1.UseVisualStyleBackColor = True
        '
        'lblRoomListTytle
        '
        Me.lblRoomListTytle.AutoSize = True
        Me.lblRoomListTytle.BackColor = System.Drawing.Color.Transparent
        Me.lblRoomListTytle.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRoomListTytle.Location = New System.Drawing.Point(5, 14)
        Me.lblRoomListTytle.Name = "lblRoomListTytle"
        Me.lblRoomListTytle.Size = New System.Drawing.Size(72, 13)
        Me.lblRoomListTytle.TabIndex = 338
        Me.lblRoomListTytle.Text = "●合計情報"
        '
        'flexAreaCalc
        '
        Me.flexAreaCalc.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc.AllowEditing = False
        Me.flexAreaCalc.ColumnInfo = resources.GetString("flexAreaCalc.ColumnInfo")
        Me.flexAreaCalc.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc.Location = New System.Drawing.Point(2, 36)
        Me.flexAreaCalc.Name = "flexAreaCalc"
        Me.flexAreaCalc.Rows.Count = 4
        Me.flexAreaCalc.Rows.DefaultSize = 19
        Me.flexAreaCalc.Size = New System.Drawing.Size(600, 100)
        Me.flexAreaCalc.StyleInfo = resources.GetString("flexAreaCalc.StyleInfo")
        Me.flexAreaCalc.TabIndex = 337
        '
        'panKanki_1
        '
        Me.panKanki_1.BackColor = System.Drawing.Color.Transparent
        Me.panKanki_1.Controls.Add(Me.flexRoomK)
        Me.panKanki_1.Location = New System.Drawing.Point(189, 12)
        Me.panKanki_1.Name = "panKanki_1"
        Me.panKanki_1.Size = New System.Drawing.Size(550, 141)
        Me.panKanki_1.TabIndex = 314
        Me.panKanki_1.Visible = False
        '
        'flexRoomK
        '
        Me.flexRoomK.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexRoomK.AllowEditing = False
        Me.flexRoomK.ColumnInfo = "13,1,0,0,0,95,Columns:"
        Me.flexRoomK.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!)
        Me.flexRoomK.Location = New System.Drawing.Point(0, 0)
        Me.flexRoomK.Name = "flexRoomK"
        Me.flexRoomK.Rows.Count = 10
        Me.flexRoomK.Rows.DefaultSize = 19
        Me.flexRoomK.Size = New System.Drawing.Size(550, 140)
        Me.flexRoomK.StyleInfo = resources.GetString("flexRoomK.StyleInfo")
        Me.flexRoomK.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.optKanki_1)
        Me.Panel4.Controls.Add(Me.optKanki_0)
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(183, 36)
        Me.Panel4.TabIndex = 315
        '
        'optKanki_1
        '
        Me.optKanki_1.AutoSize = True
        Me.optKanki_1.Location = New System.Drawing.Point(94, 12)
        Me.optKanki_1.Name = "optKanki_1"
        Me.optKanki_1.Size = New System.Drawing.Size(71, 16)
        Me.optKanki_1.TabIndex = 3
        Me.optKanki_1.Text = "局所換気"
        Me.optKanki_1.UseVisualStyleBackColor = True
        '
        'optKanki_0
        '
        Me.optKanki_0.AutoSize = True
        Me.optKanki_0.Location = New System.Drawing.Point(12, 12)
        Me.optKanki_0.Name = "optKanki_0"
        Me.optKanki_0.Size = New System.Drawing.Size(71, 16)
        Me.optKanki_0.TabIndex = 2
        Me.optKanki_0.Text = "常時換気"
        Me.optKanki_0.UseVisualStyleBackColor = True
        '
        'frmPropArea
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(614, 229)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.panKanki_1)
        Me.Controls.Add(Me.panKanki_0)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropArea"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "必要換気量"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.panKanki_0.ResumeLayout(False)
        Me.panKanki_0.PerformLayout()
        Me.pan_ApplyKbn.ResumeLayout(False)
        Me.pan_ApplyKbn.PerformLayout()
        CType(Me.flexAreaCalc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panKanki_1.ResumeLayout(False)
        CType(Me.flexRoomK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents panKanki_0 As System.Windows.Forms.Panel
    Friend WithEvents lblRoomListTytle As System.Windows.Forms.Label
    Friend WithEvents flexAreaCalc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents pan_ApplyKbn As System.Windows.Forms.Panel
    Friend WithEvents optApplyKbn_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_6 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_5 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_4 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_1 As System.Windows.Forms.RadioButton
    Friend WithEvents panKanki_1 As System.Windows.Forms.Panel
    Friend WithEvents flexRoomK As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents optKanki_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optKanki_0 As System.Windows.Forms.RadioButton
End Class
