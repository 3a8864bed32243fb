<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMain
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<Global.System.Diagnostics.DebuggerNonUserCode()>  Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtKanriNo As System.Windows.Forms.TextBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtKanriNo = New System.Windows.Forms.TextBox()
        Me.flexKousei = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexKouseiPAC = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.flexKousei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKouseiPAC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtKanriNo
        '
        Me.txtKanriNo.AcceptsReturn = True
        Me.txtKanriNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtKanriNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKanriNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKanriNo.Location = New System.Drawing.Point(72, 56)
        Me.txtKanriNo.MaxLength = 0
        Me.txtKanriNo.Name = "txtKanriNo"
        Me.txtKanriNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKanriNo.Size = New System.Drawing.Size(41, 19)
        Me.txtKanriNo.TabIndex = 0
        Me.txtKanriNo.Text = "Text1"
        '
        'flexKousei
        '
        Me.flexKousei.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.flexKousei.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexKousei.Location = New System.Drawing.Point(204, 12)
        Me.flexKousei.Name = "flexKousei"
        Me.flexKousei.Rows.DefaultSize = 19
        Me.flexKousei.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.flexKousei.Size = New System.Drawing.Size(84, 38)
        Me.flexKousei.StyleInfo = resources.GetString("flexKousei.StyleInfo")
        Me.flexKousei.TabIndex = 16
        Me.flexKousei.Visible = False
        '
        'flexKouseiPAC
        '
        Me.flexKouseiPAC.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.flexKouseiPAC.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexKouseiPAC.Location = New System.Drawing.Point(204, 67)
        Me.flexKouseiPAC.Name = "flexKouseiPAC"
        Me.flexKouseiPAC.Rows.DefaultSize = 19
        Me.flexKouseiPAC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.flexKouseiPAC.Size = New System.Drawing.Size(84, 38)
        Me.flexKouseiPAC.StyleInfo = resources.GetString("flexKouseiPAC.StyleInfo")
        Me.flexKouseiPAC.TabIndex = 17
        Me.flexKouseiPAC.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(312, 213)
        Me.Controls.Add(Me.flexKouseiPAC)
        Me.Controls.Add(Me.flexKousei)
        Me.Controls.Add(Me.txtKanriNo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Text = "Form1"
        CType(Me.flexKousei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKouseiPAC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents flexKousei As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexKouseiPAC As C1.Win.C1FlexGrid.C1FlexGrid
#End Region
End Class
