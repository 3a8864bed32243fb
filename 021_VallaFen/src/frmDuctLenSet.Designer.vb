<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDuctLenSet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDuctLenSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.flexDuctLenList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdCALROLIA = New System.Windows.Forms.Button()
        Me.flexDuctLenListCALROLIA = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.flexDuctLenList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDuctLenListCALROLIA, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(355, 356)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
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
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'flexDuctLenList
        '
        Me.flexDuctLenList.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexDuctLenList.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flexDuctLenList.ColumnInfo = "4,0,0,0,0,85,Columns:0{Width:100;Caption:""ダクト種類"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:50;Caption:""ダクト径"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:150;Caption:""端数処理"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:30;Caption:""加算長さ" & _
    """;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.flexDuctLenList.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexDuctLenList.Location = New System.Drawing.Point(12, 40)
        Me.flexDuctLenList.Name = "flexDuctLenList"
        Me.flexDuctLenList.Rows.Count = 5
        Me.flexDuctLenList.Rows.DefaultSize = 19
        Me.flexDuctLenList.Size = New System.Drawing.Size(488, 302)
        Me.flexDuctLenList.StyleInfo = resources.GetString("flexDuctLenList.StyleInfo")
        Me.flexDuctLenList.TabIndex = 0
        '
        'cmdCALROLIA
        '
        Me.cmdCALROLIA.Location = New System.Drawing.Point(398, 6)
        Me.cmdCALROLIA.Name = "cmdCALROLIA"
        Me.cmdCALROLIA.Size = New System.Drawing.Size(101, 26)
        Me.cmdCALROLIA.TabIndex = 2
        Me.cmdCALROLIA.Text = "初期値に戻す"
        Me.cmdCALROLIA.UseVisualStyleBackColor = True
        '
        'flexDuctLenListCALROLIA
        '
        Me.flexDuctLenListCALROLIA.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexDuctLenListCALROLIA.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flexDuctLenListCALROLIA.ColumnInfo = "4,0,0,0,0,85,Columns:0{Width:100;Caption:""ダクト種類"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:50;Caption:""ダクト径"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:150;Caption:""端数処理"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:30;Caption:""加算長さ" & _
    """;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.flexDuctLenListCALROLIA.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexDuctLenListCALROLIA.Location = New System.Drawing.Point(40, 180)
        Me.flexDuctLenListCALROLIA.Name = "flexDuctLenListCALROLIA"
        Me.flexDuctLenListCALROLIA.Rows.Count = 5
        Me.flexDuctLenListCALROLIA.Rows.DefaultSize = 19
        Me.flexDuctLenListCALROLIA.Size = New System.Drawing.Size(300, 200)
        Me.flexDuctLenListCALROLIA.StyleInfo = resources.GetString("flexDuctLenListCALROLIA.StyleInfo")
        Me.flexDuctLenListCALROLIA.TabIndex = 3
        Me.flexDuctLenListCALROLIA.Visible = False
        '
        'frmDuctLenSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.ClientSize = New System.Drawing.Size(513, 394)
        Me.Controls.Add(Me.flexDuctLenListCALROLIA)
        Me.Controls.Add(Me.cmdCALROLIA)
        Me.Controls.Add(Me.flexDuctLenList)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDuctLenSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ダクト長取得時の余裕率設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.flexDuctLenList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDuctLenListCALROLIA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents flexDuctLenList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdCALROLIA As System.Windows.Forms.Button
    Friend WithEvents flexDuctLenListCALROLIA As C1.Win.C1FlexGrid.C1FlexGrid
End Class
