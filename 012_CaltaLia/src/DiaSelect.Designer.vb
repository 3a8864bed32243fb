<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DiaSelect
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DiaSelect))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.LEAD_0 = New AxTalsaZa.AxLEAD()
        Me.LEAD_1 = New AxTalsaZa.AxLEAD()
        Me.cmdFileOpen_0 = New System.Windows.Forms.Button()
        Me.cmdFileOpen_1 = New System.Windows.Forms.Button()
        Me.txtFileName_0 = New System.Windows.Forms.TextBox()
        Me.txtFileName_1 = New System.Windows.Forms.TextBox()
        Me.grpRatio = New System.Windows.Forms.GroupBox()
        Me.optRatio_1 = New System.Windows.Forms.RadioButton()
        Me.optRatio_0 = New System.Windows.Forms.RadioButton()
        Me.grpLocate = New System.Windows.Forms.GroupBox()
        Me.optLocate_1 = New System.Windows.Forms.RadioButton()
        Me.optLocate_0 = New System.Windows.Forms.RadioButton()
        Me.lblStatic_0 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.LEAD_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LEAD_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpRatio.SuspendLayout()
        Me.grpLocate.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(352, 371)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'LEAD_0
        '
        Me.LEAD_0.Location = New System.Drawing.Point(23, 56)
        Me.LEAD_0.ClientSize = New System.Drawing.Size(200, 150) ' OcxState (with the extent) is not in the .resx
        Me.LEAD_0.Name = "LEAD_0"
        Me.LEAD_0.OcxState = CType(resources.GetObject("LEAD_0.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEAD_0.TabIndex = 3
        '
        'LEAD_1
        '
        Me.LEAD_1.Location = New System.Drawing.Point(278, 56)
        Me.LEAD_1.ClientSize = New System.Drawing.Size(200, 150) ' OcxState (with the extent) is not in the .resx
        Me.LEAD_1.Name = "LEAD_1"
        Me.LEAD_1.OcxState = CType(resources.GetObject("LEAD_1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEAD_1.TabIndex = 7
        '
        'cmdFileOpen_0
        '
        Me.cmdFileOpen_0.Location = New System.Drawing.Point(160, 25)
        Me.cmdFileOpen_0.Name = "cmdFileOpen_0"
        Me.cmdFileOpen_0.Size = New System.Drawing.Size(63, 25)
        Me.cmdFileOpen_0.TabIndex = 8
        Me.cmdFileOpen_0.Text = "図面読込"
        Me.cmdFileOpen_0.UseVisualStyleBackColor = True
        '
        'cmdFileOpen_1
        '
        Me.cmdFileOpen_1.Location = New System.Drawing.Point(415, 25)
        Me.cmdFileOpen_1.Name = "cmdFileOpen_1"
        Me.cmdFileOpen_1.Size = New System.Drawing.Size(63, 25)
        Me.cmdFileOpen_1.TabIndex = 9
        Me.cmdFileOpen_1.Text = "図面読込"
        Me.cmdFileOpen_1.UseVisualStyleBackColor = True
        '
        'txtFileName_0
        '
        Me.txtFileName_0.AcceptsReturn = True
        Me.txtFileName_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFileName_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName_0.Location = New System.Drawing.Point(23, 212)
        Me.txtFileName_0.MaxLength = 0
        Me.txtFileName_0.Name = "txtFileName_0"
        Me.txtFileName_0.ReadOnly = True
        Me.txtFileName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName_0.Size = New System.Drawing.Size(200, 19)
        Me.txtFileName_0.TabIndex = 14
        '
        'txtFileName_1
        '
        Me.txtFileName_1.AcceptsReturn = True
        Me.txtFileName_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFileName_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName_1.Location = New System.Drawing.Point(278, 212)
        Me.txtFileName_1.MaxLength = 0
        Me.txtFileName_1.Name = "txtFileName_1"
        Me.txtFileName_1.ReadOnly = True
        Me.txtFileName_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName_1.Size = New System.Drawing.Size(200, 19)
        Me.txtFileName_1.TabIndex = 15
        '
        'grpRatio
        '
        Me.grpRatio.Controls.Add(Me.optRatio_1)
        Me.grpRatio.Controls.Add(Me.optRatio_0)
        Me.grpRatio.Location = New System.Drawing.Point(23, 247)
        Me.grpRatio.Name = "grpRatio"
        Me.grpRatio.Size = New System.Drawing.Size(455, 51)
        Me.grpRatio.TabIndex = 16
        Me.grpRatio.TabStop = False
        Me.grpRatio.Text = "図面縮尺の調整（基本的に調整してください）"
        '
        'optRatio_1
        '
        Me.optRatio_1.AutoSize = True
        Me.optRatio_1.Location = New System.Drawing.Point(235, 20)
        Me.optRatio_1.Name = "optRatio_1"
        Me.optRatio_1.Size = New System.Drawing.Size(184, 16)
        Me.optRatio_1.TabIndex = 1
        Me.optRatio_1.Text = "縮尺調整する（画像サイズが違う）"
        Me.optRatio_1.UseVisualStyleBackColor = True
        '
        'optRatio_0
        '
        Me.optRatio_0.AutoSize = True
        Me.optRatio_0.Checked = True
        Me.optRatio_0.Location = New System.Drawing.Point(50, 20)
        Me.optRatio_0.Name = "optRatio_0"
        Me.optRatio_0.Size = New System.Drawing.Size(138, 16)
        Me.optRatio_0.TabIndex = 0
        Me.optRatio_0.TabStop = True
        Me.optRatio_0.Text = "縮尺は同じ（単純合成）"
        Me.optRatio_0.UseVisualStyleBackColor = True
        '
        'grpLocate
        '
        Me.grpLocate.Controls.Add(Me.optLocate_1)
        Me.grpLocate.Controls.Add(Me.optLocate_0)
        Me.grpLocate.Location = New System.Drawing.Point(23, 304)
        Me.grpLocate.Name = "grpLocate"
        Me.grpLocate.Size = New System.Drawing.Size(455, 48)
        Me.grpLocate.TabIndex = 17
        Me.grpLocate.TabStop = False
        Me.grpLocate.Text = "図面合成する時の配置"
        '
        'optLocate_1
        '
        Me.optLocate_1.AutoSize = True
        Me.optLocate_1.Location = New System.Drawing.Point(235, 20)
        Me.optLocate_1.Name = "optLocate_1"
        Me.optLocate_1.Size = New System.Drawing.Size(99, 16)
        Me.optLocate_1.TabIndex = 1
        Me.optLocate_1.Text = "縦方向に並べる"
        Me.optLocate_1.UseVisualStyleBackColor = True
        '
        'optLocate_0
        '
        Me.optLocate_0.AutoSize = True
        Me.optLocate_0.Checked = True
        Me.optLocate_0.Location = New System.Drawing.Point(50, 20)
        Me.optLocate_0.Name = "optLocate_0"
        Me.optLocate_0.Size = New System.Drawing.Size(99, 16)
        Me.optLocate_0.TabIndex = 0
        Me.optLocate_0.TabStop = True
        Me.optLocate_0.Text = "横方向に並べる"
        Me.optLocate_0.UseVisualStyleBackColor = True
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.Location = New System.Drawing.Point(21, 38)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.Size = New System.Drawing.Size(85, 12)
        Me.lblStatic_0.TabIndex = 18
        Me.lblStatic_0.Text = "【合成用図面１】"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(276, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 12)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "【合成用図面２】"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(21, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(258, 12)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "合成する図面（画像ファイル）を選択してください。"
        '
        'DiaSelect
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(510, 409)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblStatic_0)
        Me.Controls.Add(Me.grpLocate)
        Me.Controls.Add(Me.grpRatio)
        Me.Controls.Add(Me.txtFileName_1)
        Me.Controls.Add(Me.txtFileName_0)
        Me.Controls.Add(Me.cmdFileOpen_1)
        Me.Controls.Add(Me.cmdFileOpen_0)
        Me.Controls.Add(Me.LEAD_1)
        Me.Controls.Add(Me.LEAD_0)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DiaSelect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "合成図面読込"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.LEAD_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LEAD_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpRatio.ResumeLayout(False)
        Me.grpRatio.PerformLayout()
        Me.grpLocate.ResumeLayout(False)
        Me.grpLocate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Public WithEvents LEAD_0 As AxTalsaZa.AxLEAD
    Public WithEvents LEAD_1 As AxTalsaZa.AxLEAD
    Friend WithEvents cmdFileOpen_0 As System.Windows.Forms.Button
    Friend WithEvents cmdFileOpen_1 As System.Windows.Forms.Button
    Public WithEvents txtFileName_0 As System.Windows.Forms.TextBox
    Public WithEvents txtFileName_1 As System.Windows.Forms.TextBox
    Friend WithEvents grpRatio As System.Windows.Forms.GroupBox
    Friend WithEvents optRatio_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optRatio_0 As System.Windows.Forms.RadioButton
    Friend WithEvents grpLocate As System.Windows.Forms.GroupBox
    Friend WithEvents optLocate_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocate_0 As System.Windows.Forms.RadioButton
    Friend WithEvents lblStatic_0 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
