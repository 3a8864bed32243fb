<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpecSet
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
        Me.tabSpec = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.flexSpec_20 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.flexSpec_30 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblDummy = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabSpec.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.flexSpec_20, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.flexSpec_30, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(321, 455)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(169, 27)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "登録"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(87, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(79, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "閉じる"
        '
        'tabSpec
        '
        Me.tabSpec.Controls.Add(Me.TabPage2)
        Me.tabSpec.Controls.Add(Me.TabPage3)
        Me.tabSpec.Location = New System.Drawing.Point(20, 20)
        Me.tabSpec.Name = "tabSpec"
        Me.tabSpec.SelectedIndex = 0
        Me.tabSpec.Size = New System.Drawing.Size(467, 413)
        Me.tabSpec.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.flexSpec_20)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(459, 387)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "パッケージエアコン"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'flexSpec_20
        '
        Me.flexSpec_20.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexSpec_20.Location = New System.Drawing.Point(6, 6)
        Me.flexSpec_20.Name = "flexSpec_20"
        Me.flexSpec_20.Rows.Count = 1
        Me.flexSpec_20.Rows.DefaultSize = 18
        Me.flexSpec_20.Size = New System.Drawing.Size(426, 365)
        Me.flexSpec_20.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.flexSpec_30)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(459, 387)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "エアコン"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'flexSpec_30
        '
        Me.flexSpec_30.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexSpec_30.Location = New System.Drawing.Point(15, 11)
        Me.flexSpec_30.Name = "flexSpec_30"
        Me.flexSpec_30.Rows.Count = 1
        Me.flexSpec_30.Rows.DefaultSize = 18
        Me.flexSpec_30.Size = New System.Drawing.Size(426, 365)
        Me.flexSpec_30.TabIndex = 1
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Location = New System.Drawing.Point(246, 441)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(13, 12)
        Me.lblDummy.TabIndex = 2
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'frmSpecSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 493)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.tabSpec)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSpecSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "出力スペックの設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tabSpec.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        CType(Me.flexSpec_20, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.flexSpec_30, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents tabSpec As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents flexSpec_20 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexSpec_30 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblDummy As System.Windows.Forms.Label

End Class
