<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class diaSyousaiCalc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(diaSyousaiCalc))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.flexCalcRoom = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexRoomS = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblStatic_0 = New System.Windows.Forms.Label()
        Me.lblStatic_1 = New System.Windows.Forms.Label()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.cmdDel = New System.Windows.Forms.Button()
        Me.lblStatic_2 = New System.Windows.Forms.Label()
        Me.lblStatic_3 = New System.Windows.Forms.Label()
        Me.txtAllArea = New System.Windows.Forms.TextBox()
        Me.cmdCalc = New System.Windows.Forms.Button()
        Me.lblMath_2 = New System.Windows.Forms.Label()
        Me.cmdMath_2 = New System.Windows.Forms.Button()
        Me.lblMath_3 = New System.Windows.Forms.Label()
        Me.cmdMath_3 = New System.Windows.Forms.Button()
        Me.lblMath_01 = New System.Windows.Forms.Label()
        Me.lblMath_1 = New System.Windows.Forms.Label()
        Me.lblMath_02 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.flexCalcRoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRoomS, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(760, 482)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(167, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.Transparent
        Me.OK_Button.Location = New System.Drawing.Point(8, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.Color.Transparent
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(91, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'flexCalcRoom
        '
        Me.flexCalcRoom.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexCalcRoom.ColumnInfo = resources.GetString("flexCalcRoom.ColumnInfo")
        Me.flexCalcRoom.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.flexCalcRoom.Location = New System.Drawing.Point(195, 153)
        Me.flexCalcRoom.Name = "flexCalcRoom"
        Me.flexCalcRoom.Rows.Count = 2
        Me.flexCalcRoom.Rows.DefaultSize = 17
        Me.flexCalcRoom.Size = New System.Drawing.Size(388, 350)
        Me.flexCalcRoom.StyleInfo = resources.GetString("flexCalcRoom.StyleInfo")
        Me.flexCalcRoom.TabIndex = 315
        '
        'flexRoomS
        '
        Me.flexRoomS.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexRoomS.AllowEditing = False
        Me.flexRoomS.ColumnInfo = resources.GetString("flexRoomS.ColumnInfo")
        Me.flexRoomS.Location = New System.Drawing.Point(60, 50)
        Me.flexRoomS.Name = "flexRoomS"
        Me.flexRoomS.Rows.Count = 2
        Me.flexRoomS.Rows.DefaultSize = 16
        Me.flexRoomS.Size = New System.Drawing.Size(870, 73)
        Me.flexRoomS.TabIndex = 316
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.Location = New System.Drawing.Point(58, 35)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.Size = New System.Drawing.Size(83, 12)
        Me.lblStatic_0.TabIndex = 317
        Me.lblStatic_0.Text = "【選択した部屋】"
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.Location = New System.Drawing.Point(193, 138)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.Size = New System.Drawing.Size(65, 12)
        Me.lblStatic_1.TabIndex = 318
        Me.lblStatic_1.Text = "【詳細計算】"
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(618, 262)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(58, 21)
        Me.cmdAdd.TabIndex = 319
        Me.cmdAdd.Text = "行追加"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'cmdDel
        '
        Me.cmdDel.Location = New System.Drawing.Point(618, 289)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(58, 21)
        Me.cmdDel.TabIndex = 320
        Me.cmdDel.Text = "行削除"
        Me.cmdDel.UseVisualStyleBackColor = True
        '
        'lblStatic_2
        '
        Me.lblStatic_2.AutoSize = True
        Me.lblStatic_2.Location = New System.Drawing.Point(616, 202)
        Me.lblStatic_2.Name = "lblStatic_2"
        Me.lblStatic_2.Size = New System.Drawing.Size(87, 12)
        Me.lblStatic_2.TabIndex = 321
        Me.lblStatic_2.Text = "部屋全体の面積"
        '
        'lblStatic_3
        '
        Me.lblStatic_3.AutoSize = True
        Me.lblStatic_3.Location = New System.Drawing.Point(603, 221)
        Me.lblStatic_3.Name = "lblStatic_3"
        Me.lblStatic_3.Size = New System.Drawing.Size(165, 12)
        Me.lblStatic_3.TabIndex = 322
        Me.lblStatic_3.Text = "（換気対象外面積を含めた面積）"
        '
        'txtAllArea
        '
        Me.txtAllArea.Location = New System.Drawing.Point(709, 199)
        Me.txtAllArea.Name = "txtAllArea"
        Me.txtAllArea.Size = New System.Drawing.Size(59, 19)
        Me.txtAllArea.TabIndex = 323
        '
        'cmdCalc
        '
        Me.cmdCalc.Location = New System.Drawing.Point(774, 188)
        Me.cmdCalc.Name = "cmdCalc"
        Me.cmdCalc.Size = New System.Drawing.Size(108, 40)
        Me.cmdCalc.TabIndex = 324
        Me.cmdCalc.Text = "全体面積を変更" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "して再計算"
        Me.cmdCalc.UseVisualStyleBackColor = True
        '
        'lblMath_2
        '
        Me.lblMath_2.AutoSize = False
        Me.lblMath_2.BackColor = System.Drawing.Color.Transparent
        Me.lblMath_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMath_2.Location = New System.Drawing.Point(183, 36)
        Me.lblMath_2.Name = "lblMath_2"
        Me.lblMath_2.Size = New System.Drawing.Size(43, 14)
        Me.lblMath_2.TabIndex = 505
        Me.lblMath_2.Text = "実数：3"
        '
        'cmdMath_2
        '
        Me.cmdMath_2.Location = New System.Drawing.Point(173, 12)
        Me.cmdMath_2.Name = "cmdMath_2"
        Me.cmdMath_2.Size = New System.Drawing.Size(70, 24)
        Me.cmdMath_2.TabIndex = 504
        Me.cmdMath_2.Text = "端数設定"
        Me.cmdMath_2.UseVisualStyleBackColor = True
        '
        'lblMath_3
        '
        Me.lblMath_3.AutoSize = False
        Me.lblMath_3.BackColor = System.Drawing.Color.Transparent
        Me.lblMath_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMath_3.Location = New System.Drawing.Point(259, 36)
        Me.lblMath_3.Name = "lblMath_3"
        Me.lblMath_3.Size = New System.Drawing.Size(43, 14)
        Me.lblMath_3.TabIndex = 507
        Me.lblMath_3.Text = "実数：3"
        '
        'cmdMath_3
        '
        Me.cmdMath_3.Location = New System.Drawing.Point(249, 12)
        Me.cmdMath_3.Name = "cmdMath_3"
        Me.cmdMath_3.Size = New System.Drawing.Size(70, 24)
        Me.cmdMath_3.TabIndex = 506
        Me.cmdMath_3.Text = "端数設定"
        Me.cmdMath_3.UseVisualStyleBackColor = True
        '
        'lblMath_01
        '
        Me.lblMath_01.AutoSize = False
        Me.lblMath_01.BackColor = System.Drawing.Color.Transparent
        Me.lblMath_01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMath_01.Location = New System.Drawing.Point(474, 35)
        Me.lblMath_01.Name = "lblMath_01"
        Me.lblMath_01.Size = New System.Drawing.Size(43, 14)
        Me.lblMath_01.TabIndex = 508
        Me.lblMath_01.Text = "切上：3"
        '
        'lblMath_1
        '
        Me.lblMath_1.AutoSize = False
        Me.lblMath_1.BackColor = System.Drawing.Color.Transparent
        Me.lblMath_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMath_1.Location = New System.Drawing.Point(530, 35)
        Me.lblMath_1.Name = "lblMath_1"
        Me.lblMath_1.Size = New System.Drawing.Size(43, 14)
        Me.lblMath_1.TabIndex = 509
        Me.lblMath_1.Text = "切上：3"
        '
        'lblMath_02
        '
        Me.lblMath_02.AutoSize = False
        Me.lblMath_02.BackColor = System.Drawing.Color.Transparent
        Me.lblMath_02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMath_02.Location = New System.Drawing.Point(438, 138)
        Me.lblMath_02.Name = "lblMath_02"
        Me.lblMath_02.Size = New System.Drawing.Size(43, 14)
        Me.lblMath_02.TabIndex = 510
        Me.lblMath_02.Text = "切上：3"
        '
        'diaSyousaiCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(939, 520)
        Me.Controls.Add(Me.lblMath_02)
        Me.Controls.Add(Me.lblMath_1)
        Me.Controls.Add(Me.lblMath_01)
        Me.Controls.Add(Me.lblMath_3)
        Me.Controls.Add(Me.cmdMath_3)
        Me.Controls.Add(Me.lblMath_2)
        Me.Controls.Add(Me.cmdMath_2)
        Me.Controls.Add(Me.cmdCalc)
        Me.Controls.Add(Me.txtAllArea)
        Me.Controls.Add(Me.lblStatic_3)
        Me.Controls.Add(Me.lblStatic_2)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.lblStatic_1)
        Me.Controls.Add(Me.lblStatic_0)
        Me.Controls.Add(Me.flexRoomS)
        Me.Controls.Add(Me.flexCalcRoom)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "diaSyousaiCalc"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "部屋面積詳細計算"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.flexCalcRoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRoomS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents flexCalcRoom As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexRoomS As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblStatic_0 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_1 As System.Windows.Forms.Label
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents lblStatic_2 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_3 As System.Windows.Forms.Label
    Friend WithEvents txtAllArea As System.Windows.Forms.TextBox
    Friend WithEvents cmdCalc As System.Windows.Forms.Button
    Friend WithEvents lblMath_2 As System.Windows.Forms.Label
    Friend WithEvents cmdMath_2 As System.Windows.Forms.Button
    Friend WithEvents lblMath_3 As System.Windows.Forms.Label
    Friend WithEvents cmdMath_3 As System.Windows.Forms.Button
    Friend WithEvents lblMath_01 As System.Windows.Forms.Label
    Friend WithEvents lblMath_1 As System.Windows.Forms.Label
    Friend WithEvents lblMath_02 As System.Windows.Forms.Label

End Class
