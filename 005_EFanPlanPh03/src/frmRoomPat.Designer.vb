<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRoomPat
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
        Me.lstPat = New System.Windows.Forms.ListBox()
        Me.lblStatic = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.lstPatNo = New System.Windows.Forms.ListBox()
        Me.txtPatName = New System.Windows.Forms.TextBox()
        Me.lblPatName = New System.Windows.Forms.Label()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.chkAreaRead = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(225, 318)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(170, 29)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'lstPat
        '
        Me.lstPat.FormattingEnabled = True
        Me.lstPat.Location = New System.Drawing.Point(35, 27)
        Me.lstPat.Name = "lstPat"
        Me.lstPat.Size = New System.Drawing.Size(340, 212)
        Me.lstPat.TabIndex = 1
        '
        'lblStatic
        '
        Me.lblStatic.AutoSize = True
        Me.lblStatic.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic.Location = New System.Drawing.Point(33, 10)
        Me.lblStatic.Name = "lblStatic"
        Me.lblStatic.Size = New System.Drawing.Size(88, 13)
        Me.lblStatic.TabIndex = 2
        Me.lblStatic.Text = "【部屋パターン】"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = True
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.ForeColor = System.Drawing.Color.Fuchsia
        Me.lblInfo.Location = New System.Drawing.Point(33, 242)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(257, 13)
        Me.lblInfo.TabIndex = 3
        Me.lblInfo.Text = "部屋パターンを選択し ＯＫボタンを押して下さい。"
        '
        'lstPatNo
        '
        Me.lstPatNo.FormattingEnabled = True
        Me.lstPatNo.Location = New System.Drawing.Point(334, 43)
        Me.lstPatNo.Name = "lstPatNo"
        Me.lstPatNo.Size = New System.Drawing.Size(86, 225)
        Me.lstPatNo.TabIndex = 4
        Me.lstPatNo.Visible = False
        '
        'txtPatName
        '
        Me.txtPatName.Location = New System.Drawing.Point(35, 282)
        Me.txtPatName.Name = "txtPatName"
        Me.txtPatName.Size = New System.Drawing.Size(340, 20)
        Me.txtPatName.TabIndex = 5
        '
        'lblPatName
        '
        Me.lblPatName.AutoSize = True
        Me.lblPatName.BackColor = System.Drawing.Color.Transparent
        Me.lblPatName.ForeColor = System.Drawing.Color.Blue
        Me.lblPatName.Location = New System.Drawing.Point(33, 266)
        Me.lblPatName.Name = "lblPatName"
        Me.lblPatName.Size = New System.Drawing.Size(120, 13)
        Me.lblPatName.TabIndex = 6
        Me.lblPatName.Text = "新規部屋パターン名："
        '
        'cmdDelete
        '
        Me.cmdDelete.AutoSize = True
        Me.cmdDelete.Location = New System.Drawing.Point(273, 2)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(102, 23)
        Me.cmdDelete.TabIndex = 7
        Me.cmdDelete.Text = "部屋ﾊﾟﾀｰﾝ削除"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'chkAreaRead
        '
        Me.chkAreaRead.AutoSize = True
        Me.chkAreaRead.BackColor = System.Drawing.Color.Transparent
        Me.chkAreaRead.Location = New System.Drawing.Point(228, 295)
        Me.chkAreaRead.Name = "chkAreaRead"
        Me.chkAreaRead.Size = New System.Drawing.Size(137, 17)
        Me.chkAreaRead.TabIndex = 8
        Me.chkAreaRead.Text = "面積ﾃﾞｰﾀも読み込む"
        Me.chkAreaRead.UseVisualStyleBackColor = False
        '
        'frmRoomPat
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(409, 359)
        Me.Controls.Add(Me.chkAreaRead)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.lblPatName)
        Me.Controls.Add(Me.txtPatName)
        Me.Controls.Add(Me.lstPatNo)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblStatic)
        Me.Controls.Add(Me.lstPat)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRoomPat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "部屋パターン選択"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lstPat As System.Windows.Forms.ListBox
    Friend WithEvents lblStatic As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents lstPatNo As System.Windows.Forms.ListBox
    Friend WithEvents txtPatName As System.Windows.Forms.TextBox
    Friend WithEvents lblPatName As System.Windows.Forms.Label
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents chkAreaRead As System.Windows.Forms.CheckBox

End Class
