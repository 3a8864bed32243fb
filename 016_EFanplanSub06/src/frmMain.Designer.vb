Option Strict Off
Option Explicit On

''' <summary>
''' 見積書発行 host: a small message window with the hidden grids and the PrintDocument that the
''' basPrint/basPAC_DATA modules work on.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	Private components As System.ComponentModel.IContainer

	Public WithEvents txtKanriNo As System.Windows.Forms.TextBox
	Public WithEvents fraMess As System.Windows.Forms.GroupBox
	Public WithEvents lblProcess As System.Windows.Forms.Label
	Friend WithEvents flexKousei As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexKouseiSpec As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexSpecOnOffPAC As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexSpecOnOffRAC As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexSpecOut As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.txtKanriNo = New System.Windows.Forms.TextBox()
		Me.fraMess = New System.Windows.Forms.GroupBox()
		Me.lblProcess = New System.Windows.Forms.Label()
		Me.flexKousei = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexKouseiSpec = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexSpecOnOffPAC = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexSpecOnOffRAC = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexSpecOut = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
		Me.fraMess.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtKanriNo
		'
		Me.txtKanriNo.Location = New System.Drawing.Point(12, 96)
		Me.txtKanriNo.Name = "txtKanriNo"
		Me.txtKanriNo.Size = New System.Drawing.Size(80, 19)
		Me.txtKanriNo.Visible = False
		'
		'fraMess
		'
		Me.fraMess.Controls.Add(Me.lblProcess)
		Me.fraMess.Location = New System.Drawing.Point(12, 8)
		Me.fraMess.Name = "fraMess"
		Me.fraMess.Size = New System.Drawing.Size(296, 80)
		Me.fraMess.Text = ""
		'
		'lblProcess
		'
		Me.lblProcess.Location = New System.Drawing.Point(12, 20)
		Me.lblProcess.Name = "lblProcess"
		Me.lblProcess.Size = New System.Drawing.Size(272, 48)
		Me.lblProcess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'flexKousei (Get_Kousei sets 5 columns)
		'
		Me.flexKousei.ColumnInfo = "5,0,0,0,0,85,Columns:"
		Me.flexKousei.Name = "flexKousei"
		Me.flexKousei.Visible = False
		'
		'flexKouseiSpec (Kousei_SpecSet sets 7 columns)
		'
		Me.flexKouseiSpec.ColumnInfo = "7,0,0,0,0,85,Columns:"
		Me.flexKouseiSpec.Name = "flexKouseiSpec"
		Me.flexKouseiSpec.Visible = False
		'
		'flexSpecOnOffPAC (GetSpecOut_OnOff fills columns 0 to 13)
		'
		Me.flexSpecOnOffPAC.ColumnInfo = "14,0,0,0,0,85,Columns:"
		Me.flexSpecOnOffPAC.Name = "flexSpecOnOffPAC"
		Me.flexSpecOnOffPAC.Visible = False
		'
		'flexSpecOnOffRAC
		'
		Me.flexSpecOnOffRAC.ColumnInfo = "14,0,0,0,0,85,Columns:"
		Me.flexSpecOnOffRAC.Name = "flexSpecOnOffRAC"
		Me.flexSpecOnOffRAC.Visible = False
		'
		'flexSpecOut (column 0 only)
		'
		Me.flexSpecOut.ColumnInfo = "1,0,0,0,0,85,Columns:"
		Me.flexSpecOut.Name = "flexSpecOut"
		Me.flexSpecOut.Visible = False
		'
		'frmMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(320, 100)
		Me.Controls.Add(Me.fraMess)
		Me.Controls.Add(Me.txtKanriNo)
		Me.Controls.Add(Me.flexKousei)
		Me.Controls.Add(Me.flexKouseiSpec)
		Me.Controls.Add(Me.flexSpecOnOffPAC)
		Me.Controls.Add(Me.flexSpecOnOffRAC)
		Me.Controls.Add(Me.flexSpecOut)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.Name = "frmMain"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "見積書発行"
		Me.fraMess.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
End Class
