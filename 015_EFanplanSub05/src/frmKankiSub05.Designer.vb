<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKankiSub05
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.lblQ1 = New System.Windows.Forms.Label
        Me.lbl_A = New System.Windows.Forms.Label
        Me.txtIn_0 = New System.Windows.Forms.TextBox
        Me.txtIn_1 = New System.Windows.Forms.TextBox
        Me.lblTan_Q = New System.Windows.Forms.Label
        Me.txtCalcQ = New System.Windows.Forms.TextBox
        Me.lblK_Q = New System.Windows.Forms.Label
        Me.lblK_1 = New System.Windows.Forms.Label
        Me.lblK_2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblQ2 = New System.Windows.Forms.Label
        Me.lbl_B = New System.Windows.Forms.Label
        Me.lblTan_2 = New System.Windows.Forms.Label
        Me.lblTan_1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblK_0 = New System.Windows.Forms.Label
        Me.lblRoomNo = New System.Windows.Forms.Label
        Me.lblRoomNo_Disp = New System.Windows.Forms.Label
        Me.lblFloor = New System.Windows.Forms.Label
        Me.txtRoomName = New System.Windows.Forms.TextBox
        Me.lblRoomName = New System.Windows.Forms.Label
        Me.cmdRoom = New System.Windows.Forms.Button
        Me.cboFloor = New System.Windows.Forms.ComboBox
        Me.picTop = New System.Windows.Forms.PictureBox
        Me.picLeft = New System.Windows.Forms.PictureBox
        Me.picBotom = New System.Windows.Forms.PictureBox
        Me.picRight = New System.Windows.Forms.PictureBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBotom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRight, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(492, 286)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(180, 27)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(5, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ＯＫ"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(95, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'lblQ1
        '
        Me.lblQ1.AutoSize = True
        Me.lblQ1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQ1.Location = New System.Drawing.Point(377, 16)
        Me.lblQ1.Name = "lblQ1"
        Me.lblQ1.Size = New System.Drawing.Size(72, 13)
        Me.lblQ1.TabIndex = 1
        Me.lblQ1.Text = "Ｑ ＝ ２５Ａ"
        '
        'lbl_A
        '
        Me.lbl_A.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_A.Location = New System.Drawing.Point(196, 16)
        Me.lbl_A.Name = "lbl_A"
        Me.lbl_A.Size = New System.Drawing.Size(180, 13)
        Me.lbl_A.TabIndex = 2
        Me.lbl_A.Text = "天井高が 2.5m 以下の場合"
        Me.lbl_A.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIn_0
        '
        Me.txtIn_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIn_0.Location = New System.Drawing.Point(255, 84)
        Me.txtIn_0.Name = "txtIn_0"
        Me.txtIn_0.Size = New System.Drawing.Size(100, 20)
        Me.txtIn_0.TabIndex = 5
        '
        'txtIn_1
        '
        Me.txtIn_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIn_1.Location = New System.Drawing.Point(255, 119)
        Me.txtIn_1.Name = "txtIn_1"
        Me.txtIn_1.Size = New System.Drawing.Size(100, 20)
        Me.txtIn_1.TabIndex = 6
        '
        'lblTan_Q
        '
        Me.lblTan_Q.AutoSize = True
        Me.lblTan_Q.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTan_Q.Location = New System.Drawing.Point(365, 170)
        Me.lblTan_Q.Name = "lblTan_Q"
        Me.lblTan_Q.Size = New System.Drawing.Size(42, 13)
        Me.lblTan_Q.TabIndex = 15
        Me.lblTan_Q.Text = "m3/h"
        '
        'txtCalcQ
        '
        Me.txtCalcQ.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtCalcQ.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCalcQ.Location = New System.Drawing.Point(255, 167)
        Me.txtCalcQ.Name = "txtCalcQ"
        Me.txtCalcQ.ReadOnly = True
        Me.txtCalcQ.Size = New System.Drawing.Size(100, 20)
        Me.txtCalcQ.TabIndex = 14
        Me.txtCalcQ.TabStop = False
        Me.txtCalcQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblK_Q
        '
        Me.lblK_Q.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblK_Q.Location = New System.Drawing.Point(80, 170)
        Me.lblK_Q.Name = "lblK_Q"
        Me.lblK_Q.Size = New System.Drawing.Size(160, 13)
        Me.lblK_Q.TabIndex = 13
        Me.lblK_Q.Text = "必要有効換気量　Ｑ："
        Me.lblK_Q.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblK_1
        '
        Me.lblK_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblK_1.Location = New System.Drawing.Point(80, 87)
        Me.lblK_1.Name = "lblK_1"
        Me.lblK_1.Size = New System.Drawing.Size(160, 13)
        Me.lblK_1.TabIndex = 20
        Me.lblK_1.Text = "駐車場の床面積 A："
        Me.lblK_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblK_2
        '
        Me.lblK_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblK_2.Location = New System.Drawing.Point(80, 122)
        Me.lblK_2.Name = "lblK_2"
        Me.lblK_2.Size = New System.Drawing.Size(160, 13)
        Me.lblK_2.TabIndex = 21
        Me.lblK_2.Text = "駐車場の天井高 H："
        Me.lblK_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblQ2)
        Me.Panel1.Controls.Add(Me.lbl_B)
        Me.Panel1.Controls.Add(Me.lblTan_2)
        Me.Panel1.Controls.Add(Me.lblTan_1)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblK_0)
        Me.Panel1.Controls.Add(Me.lblK_1)
        Me.Panel1.Controls.Add(Me.lblQ1)
        Me.Panel1.Controls.Add(Me.lblK_2)
        Me.Panel1.Controls.Add(Me.lbl_A)
        Me.Panel1.Controls.Add(Me.txtIn_0)
        Me.Panel1.Controls.Add(Me.txtIn_1)
        Me.Panel1.Controls.Add(Me.lblTan_Q)
        Me.Panel1.Controls.Add(Me.txtCalcQ)
        Me.Panel1.Controls.Add(Me.lblK_Q)
        Me.Panel1.Location = New System.Drawing.Point(27, 61)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(645, 209)
        Me.Panel1.TabIndex = 4
        '
        'lblQ2
        '
        Me.lblQ2.AutoSize = True
        Me.lblQ2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQ2.Location = New System.Drawing.Point(377, 38)
        Me.lblQ2.Name = "lblQ2"
        Me.lblQ2.Size = New System.Drawing.Size(91, 13)
        Me.lblQ2.TabIndex = 29
        Me.lblQ2.Text = "Ｑ ＝ １０Ａ・Ｈ"
        '
        'lbl_B
        '
        Me.lbl_B.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_B.Location = New System.Drawing.Point(196, 38)
        Me.lbl_B.Name = "lbl_B"
        Me.lbl_B.Size = New System.Drawing.Size(180, 13)
        Me.lbl_B.TabIndex = 30
        Me.lbl_B.Text = "天井高が 2.5m を越える場合"
        Me.lbl_B.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTan_2
        '
        Me.lblTan_2.AutoSize = True
        Me.lblTan_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTan_2.Location = New System.Drawing.Point(365, 122)
        Me.lblTan_2.Name = "lblTan_2"
        Me.lblTan_2.Size = New System.Drawing.Size(18, 13)
        Me.lblTan_2.TabIndex = 28
        Me.lblTan_2.Text = "m"
        '
        'lblTan_1
        '
        Me.lblTan_1.AutoSize = True
        Me.lblTan_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTan_1.Location = New System.Drawing.Point(365, 87)
        Me.lblTan_1.Name = "lblTan_1"
        Me.lblTan_1.Size = New System.Drawing.Size(21, 13)
        Me.lblTan_1.TabIndex = 27
        Me.lblTan_1.Text = "㎡"
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(3, 62)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(636, 1)
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        '
        'lblK_0
        '
        Me.lblK_0.AutoSize = True
        Me.lblK_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblK_0.Location = New System.Drawing.Point(20, 16)
        Me.lblK_0.Name = "lblK_0"
        Me.lblK_0.Size = New System.Drawing.Size(57, 13)
        Me.lblK_0.TabIndex = 25
        Me.lblK_0.Text = "計算式："
        '
        'lblRoomNo
        '
        Me.lblRoomNo.AutoSize = True
        Me.lblRoomNo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRoomNo.Location = New System.Drawing.Point(39, 25)
        Me.lblRoomNo.Name = "lblRoomNo"
        Me.lblRoomNo.Size = New System.Drawing.Size(71, 13)
        Me.lblRoomNo.TabIndex = 27
        Me.lblRoomNo.Text = "部屋番号："
        '
        'lblRoomNo_Disp
        '
        Me.lblRoomNo_Disp.AutoSize = True
        Me.lblRoomNo_Disp.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRoomNo_Disp.Location = New System.Drawing.Point(112, 25)
        Me.lblRoomNo_Disp.Name = "lblRoomNo_Disp"
        Me.lblRoomNo_Disp.Size = New System.Drawing.Size(24, 13)
        Me.lblRoomNo_Disp.TabIndex = 28
        Me.lblRoomNo_Disp.Text = "R1"
        '
        'lblFloor
        '
        Me.lblFloor.AutoSize = True
        Me.lblFloor.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFloor.Location = New System.Drawing.Point(181, 25)
        Me.lblFloor.Name = "lblFloor"
        Me.lblFloor.Size = New System.Drawing.Size(43, 13)
        Me.lblFloor.TabIndex = 29
        Me.lblFloor.Text = "階数："
        '
        'txtRoomName
        '
        Me.txtRoomName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoomName.Location = New System.Drawing.Point(402, 22)
        Me.txtRoomName.Name = "txtRoomName"
        Me.txtRoomName.Size = New System.Drawing.Size(150, 20)
        Me.txtRoomName.TabIndex = 2
        '
        'lblRoomName
        '
        Me.lblRoomName.AutoSize = True
        Me.lblRoomName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRoomName.Location = New System.Drawing.Point(339, 25)
        Me.lblRoomName.Name = "lblRoomName"
        Me.lblRoomName.Size = New System.Drawing.Size(57, 13)
        Me.lblRoomName.TabIndex = 31
        Me.lblRoomName.Text = "部屋名："
        '
        'cmdRoom
        '
        Me.cmdRoom.AutoSize = True
        Me.cmdRoom.Location = New System.Drawing.Point(578, 21)
        Me.cmdRoom.Name = "cmdRoom"
        Me.cmdRoom.Size = New System.Drawing.Size(80, 22)
        Me.cmdRoom.TabIndex = 3
        Me.cmdRoom.TabStop = False
        Me.cmdRoom.Text = "部屋一覧(&R)"
        Me.cmdRoom.UseVisualStyleBackColor = True
        '
        'cboFloor
        '
        Me.cboFloor.FormattingEnabled = True
        Me.cboFloor.Location = New System.Drawing.Point(226, 21)
        Me.cboFloor.Name = "cboFloor"
        Me.cboFloor.Size = New System.Drawing.Size(80, 20)
        Me.cboFloor.TabIndex = 1
        '
        'picTop
        '
        Me.picTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picTop.Location = New System.Drawing.Point(20, 61)
        Me.picTop.Name = "picTop"
        Me.picTop.Size = New System.Drawing.Size(652, 1)
        Me.picTop.TabIndex = 33
        Me.picTop.TabStop = False
        '
        'picLeft
        '
        Me.picLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picLeft.Location = New System.Drawing.Point(20, 61)
        Me.picLeft.Name = "picLeft"
        Me.picLeft.Size = New System.Drawing.Size(1, 210)
        Me.picLeft.TabIndex = 35
        Me.picLeft.TabStop = False
        '
        'picBotom
        '
        Me.picBotom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picBotom.Location = New System.Drawing.Point(20, 270)
        Me.picBotom.Name = "picBotom"
        Me.picBotom.Size = New System.Drawing.Size(652, 1)
        Me.picBotom.TabIndex = 36
        Me.picBotom.TabStop = False
        '
        'picRight
        '
        Me.picRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picRight.Location = New System.Drawing.Point(672, 61)
        Me.picRight.Name = "picRight"
        Me.picRight.Size = New System.Drawing.Size(1, 210)
        Me.picRight.TabIndex = 37
        Me.picRight.TabStop = False
        '
        'frmKankiSub05
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 325)
        Me.Controls.Add(Me.picRight)
        Me.Controls.Add(Me.picBotom)
        Me.Controls.Add(Me.picLeft)
        Me.Controls.Add(Me.picTop)
        Me.Controls.Add(Me.cboFloor)
        Me.Controls.Add(Me.cmdRoom)
        Me.Controls.Add(Me.txtRoomName)
        Me.Controls.Add(Me.lblRoomName)
        Me.Controls.Add(Me.lblFloor)
        Me.Controls.Add(Me.lblRoomNo_Disp)
        Me.Controls.Add(Me.lblRoomNo)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKankiSub05"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "駐車場（床面積の合計が500㎡以上） － データ入力"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBotom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblQ1 As System.Windows.Forms.Label
    Friend WithEvents lbl_A As System.Windows.Forms.Label
    Friend WithEvents txtIn_0 As System.Windows.Forms.TextBox
    Friend WithEvents txtIn_1 As System.Windows.Forms.TextBox
    Friend WithEvents lblTan_Q As System.Windows.Forms.Label
    Friend WithEvents txtCalcQ As System.Windows.Forms.TextBox
    Friend WithEvents lblK_Q As System.Windows.Forms.Label
    Friend WithEvents lblK_1 As System.Windows.Forms.Label
    Friend WithEvents lblK_2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblTan_2 As System.Windows.Forms.Label
    Friend WithEvents lblTan_1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblK_0 As System.Windows.Forms.Label
    Friend WithEvents lblRoomNo As System.Windows.Forms.Label
    Friend WithEvents lblRoomNo_Disp As System.Windows.Forms.Label
    Friend WithEvents lblFloor As System.Windows.Forms.Label
    Friend WithEvents txtRoomName As System.Windows.Forms.TextBox
    Friend WithEvents lblRoomName As System.Windows.Forms.Label
    Friend WithEvents cmdRoom As System.Windows.Forms.Button
    Friend WithEvents cboFloor As System.Windows.Forms.ComboBox
    Friend WithEvents lblQ2 As System.Windows.Forms.Label
    Friend WithEvents lbl_B As System.Windows.Forms.Label
    Friend WithEvents picTop As System.Windows.Forms.PictureBox
    Friend WithEvents picLeft As System.Windows.Forms.PictureBox
    Friend WithEvents picBotom As System.Windows.Forms.PictureBox
    Friend WithEvents picRight As System.Windows.Forms.PictureBox

End Class
