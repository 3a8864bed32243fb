' Lays out a form titled for adding estimate detail rows: a colour-legend frame, a FlexGrid for
' the rows and a row of command buttons, all created and placed by InitializeComponent when the
' constructor runs. The controls are declared WithEvents so handlers elsewhere in the class can
' attach through Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMitu
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents shape1_1 As System.Windows.Forms.Label
    Public WithEvents lblStatic_1 As System.Windows.Forms.Label
    Public WithEvents lblStatic_0 As System.Windows.Forms.Label
    ''' <summary>
    ''' These colored labels act as a legend: the pale yellow and pink swatches come before the text
    ''' saying such cells can be edited.
    ''' </summary>
    Public WithEvents shape1_0 As System.Windows.Forms.Label
    ''' <summary>
    ''' Holds the colour legend, its captions and cmdLogDisp, so those controls are placed relative
    ''' to the frame rather than the form.
    ''' </summary>
    Public WithEvents fraMes As System.Windows.Forms.GroupBox
    Public WithEvents cmdSyori_1 As System.Windows.Forms.Button
    ''' <summary>
    ''' The insert, move-up and move-down buttons are created hidden, since InitializeComponent sets
    ''' Visible to False on each.
    ''' </summary>
    Public WithEvents cmdSyori_3 As System.Windows.Forms.Button
    Public WithEvents cmdSyori_5 As System.Windows.Forms.Button
    Public WithEvents cmdSyori_4 As System.Windows.Forms.Button
    Public WithEvents cmdSyori_2 As System.Windows.Forms.Button
    Public WithEvents cmdSyori_0 As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    ''' <summary>
    ''' Register has TabIndex 1 and Cancel has 2, and labels take no focus, so tabbing starts at
    ''' these two buttons rather than at the grid.
    ''' </summary>
    Public WithEvents cmdRegist As System.Windows.Forms.Button

    Private mstrKanriNo As String
    ''' <summary>
    ''' Starts at -1 when the form is built, while mstrKanriNo starts as Nothing.
    ''' </summary>
    Private mintMituBuzaiSaveMode As Short = -1

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Only an explicit Dispose call releases the designer container, because from the
        ' finalizer other managed objects may already be gone.
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    '注: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    '変更するには、Windows フォーム デザイナーを使用して行います。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMitu))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraMes = New System.Windows.Forms.GroupBox()
        Me.cmdLogDisp = New System.Windows.Forms.Button()
        Me.shape1_1 = New System.Windows.Forms.Label()
        Me.lblStatic_1 = New System.Windows.Forms.Label()
        Me.lblStatic_0 = New System.Windows.Forms.Label()
        Me.shape1_0 = New System.Windows.Forms.Label()
        Me.cmdSyori_1 = New System.Windows.Forms.Button()
        Me.cmdSyori_3 = New System.Windows.Forms.Button()
        Me.cmdSyori_5 = New System.Windows.Forms.Button()
        Me.cmdSyori_4 = New System.Windows.Forms.Button()
        Me.cmdSyori_2 = New System.Windows.Forms.Button()
        Me.cmdSyori_0 = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdRegist = New System.Windows.Forms.Button()
        Me.flexMitu = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblDummy = New System.Windows.Forms.Label()
        Me.fraMes.SuspendLayout()
        CType(Me.flexMitu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraMes
        '
        Me.fraMes.BackColor = System.Drawing.Color.Transparent
        Me.fraMes.Controls.Add(Me.cmdLogDisp)
        Me.fraMes.Controls.Add(Me.shape1_1)
        Me.fraMes.Controls.Add(Me.lblStatic_1)
        Me.fraMes.Controls.Add(Me.lblStatic_0)
        Me.fraMes.Controls.Add(Me.shape1_0)
        Me.fraMes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMes.Location = New System.Drawing.Point(24, 8)
        Me.fraMes.Name = "fraMes"
        Me.fraMes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMes.Size = New System.Drawing.Size(701, 81)
        Me.fraMes.TabIndex = 9
        Me.fraMes.TabStop = False
        '
        'cmdLogDisp
        '
        Me.cmdLogDisp.Location = New System.Drawing.Point(501, 34)
        Me.cmdLogDisp.Name = "cmdLogDisp"
        Me.cmdLogDisp.Size = New System.Drawing.Size(155, 26)
        Me.cmdLogDisp.TabIndex = 13
        Me.cmdLogDisp.Text = "印字「無」設定のログ表示"
        Me.cmdLogDisp.UseVisualStyleBackColor = True
        '
        'shape1_1
        '
        Me.shape1_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.shape1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shape1_1.Location = New System.Drawing.Point(72, 16)
        Me.shape1_1.Name = "shape1_1"
        Me.shape1_1.Size = New System.Drawing.Size(33, 17)
        Me.shape1_1.TabIndex = 0
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_1.Location = New System.Drawing.Point(32, 48)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_1.Size = New System.Drawing.Size(354, 12)
        Me.lblStatic_1.TabIndex = 11
        Me.lblStatic_1.Text = "新規に明細データを追加する場合は「明細データ 追加」で追加可能です。"
        '
        'lblStatic_0
        '
        Me.lblStatic_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_0.Location = New System.Drawing.Point(120, 20)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_0.Size = New System.Drawing.Size(201, 17)
        Me.lblStatic_0.TabIndex = 10
        Me.lblStatic_0.Text = "のデータの編集が可能です。"
        '
        'shape1_0
        '
        Me.shape1_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.shape1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.shape1_0.Location = New System.Drawing.Point(32, 16)
        Me.shape1_0.Name = "shape1_0"
        Me.shape1_0.Size = New System.Drawing.Size(33, 17)
        Me.shape1_0.TabIndex = 12
        '
        'cmdSyori_1
        '
        Me.cmdSyori_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyori_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_1.Location = New System.Drawing.Point(176, 480)
        Me.cmdSyori_1.Name = "cmdSyori_1"
        Me.cmdSyori_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyori_1.Size = New System.Drawing.Size(129, 33)
        Me.cmdSyori_1.TabIndex = 8
        Me.cmdSyori_1.Text = " 明細データ　追加"
        Me.cmdSyori_1.UseVisualStyleBackColor = False
        '
        'cmdSyori_3
        '
        Me.cmdSyori_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyori_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_3.Location = New System.Drawing.Point(344, 512)
        Me.cmdSyori_3.Name = "cmdSyori_3"
        Me.cmdSyori_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyori_3.Size = New System.Drawing.Size(65, 24)
        Me.cmdSyori_3.TabIndex = 7
        Me.cmdSyori_3.Text = "行挿入"
        Me.cmdSyori_3.UseVisualStyleBackColor = False
        Me.cmdSyori_3.Visible = False
        '
        'cmdSyori_5
        '
        Me.cmdSyori_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyori_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_5.Location = New System.Drawing.Point(432, 512)
        Me.cmdSyori_5.Name = "cmdSyori_5"
        Me.cmdSyori_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyori_5.Size = New System.Drawing.Size(97, 24)
        Me.cmdSyori_5.TabIndex = 6
        Me.cmdSyori_5.Text = "1行下に移動　↓"
        Me.cmdSyori_5.UseVisualStyleBackColor = False
        Me.cmdSyori_5.Visible = False
        '
        'cmdSyori_4
        '
        Me.cmdSyori_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyori_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_4.Location = New System.Drawing.Point(432, 480)
        Me.cmdSyori_4.Name = "cmdSyori_4"
        Me.cmdSyori_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyori_4.Size = New System.Drawing.Size(97, 24)
        Me.cmdSyori_4.TabIndex = 5
        Me.cmdSyori_4.Text = "1行上に移動　↑"
        Me.cmdSyori_4.UseVisualStyleBackColor = False
        Me.cmdSyori_4.Visible = False
        '
        'cmdSyori_2
        '
        Me.cmdSyori_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyori_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_2.Location = New System.Drawing.Point(344, 480)
        Me.cmdSyori_2.Name = "cmdSyori_2"
        Me.cmdSyori_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyori_2.Size = New System.Drawing.Size(65, 33)
        Me.cmdSyori_2.TabIndex = 4
        Me.cmdSyori_2.Text = "行削除"
        Me.cmdSyori_2.UseVisualStyleBackColor = False
        '
        'cmdSyori_0
        '
        Me.cmdSyori_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyori_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_0.Location = New System.Drawing.Point(24, 480)
        Me.cmdSyori_0.Name = "cmdSyori_0"
        Me.cmdSyori_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyori_0.Size = New System.Drawing.Size(129, 33)
        Me.cmdSyori_0.TabIndex = 3
        Me.cmdSyori_0.Text = " 明細データ　編集"
        Me.cmdSyori_0.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(650, 480)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(65, 33)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "ｷｬﾝｾﾙ"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdRegist
        '
        Me.cmdRegist.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdRegist.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRegist.Location = New System.Drawing.Point(570, 480)
        Me.cmdRegist.Name = "cmdRegist"
        Me.cmdRegist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRegist.Size = New System.Drawing.Size(65, 33)
        Me.cmdRegist.TabIndex = 1
        Me.cmdRegist.Text = "登録"
        Me.cmdRegist.UseVisualStyleBackColor = False
        '
        'flexMitu
        '
        Me.flexMitu.ColumnInfo = "2,1,0,0,0,85,Columns:"
        Me.flexMitu.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexMitu.Location = New System.Drawing.Point(24, 97)
        Me.flexMitu.Name = "flexMitu"
        Me.flexMitu.Rows.Count = 2
        Me.flexMitu.Rows.DefaultSize = 19
        Me.flexMitu.Size = New System.Drawing.Size(701, 377)
        Me.flexMitu.StyleInfo = resources.GetString("flexMitu.StyleInfo")
        Me.flexMitu.TabIndex = 10
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(711, 76)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 327
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'frmMitu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(745, 543)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.flexMitu)
        Me.Controls.Add(Me.fraMes)
        Me.Controls.Add(Me.cmdSyori_1)
        Me.Controls.Add(Me.cmdSyori_3)
        Me.Controls.Add(Me.cmdSyori_5)
        Me.Controls.Add(Me.cmdSyori_4)
        Me.Controls.Add(Me.cmdSyori_2)
        Me.Controls.Add(Me.cmdSyori_0)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdRegist)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMitu"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "見積明細追加"
        Me.fraMes.ResumeLayout(False)
        Me.fraMes.PerformLayout()
        CType(Me.flexMitu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' InitializeComponent creates the grid with two rows of height 19 and loads its style from the
    ''' form's resource file.
    ''' </summary>
    Friend WithEvents flexMitu As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' Hidden at load, with the text A in the same font as the grid.
    ''' </summary>
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Friend WithEvents cmdLogDisp As System.Windows.Forms.Button
End Class
