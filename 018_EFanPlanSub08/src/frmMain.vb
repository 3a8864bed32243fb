' Designer-generated part of the main form class. It declares the form's controls as fields:
' labels, a group box, combo and list boxes, buttons, a panel and many C1FlexGrid grids. It also
' holds fixed-size arrays of buttons, radio buttons and grids, plus a room ID and a change flag.
' The constructor builds the controls, and Dispose releases the components container before the
' base form cleans up.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmMain
	Inherits System.Windows.Forms.Form

	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer

	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents lblSw As System.Windows.Forms.Label
	Public WithEvents lblSyori As System.Windows.Forms.Label
	Public WithEvents fraSyori As System.Windows.Forms.GroupBox
	Friend WithEvents flexRoomCalc As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexSelect As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexOther As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexSystem2 As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexBuzai As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexDuctA As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexDuctB As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexRoom As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexAreaCalc As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexEneCalcSheet As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexConn As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexDuctC As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents cboNotch As System.Windows.Forms.ComboBox
	Friend WithEvents cmdSA As System.Windows.Forms.Button
	Friend WithEvents cmdRA As System.Windows.Forms.Button
	Friend WithEvents lblD1_0 As System.Windows.Forms.Label
	Friend WithEvents lblD2_0 As System.Windows.Forms.Label
	Friend WithEvents lblD1_1 As System.Windows.Forms.Label
	Friend WithEvents lblD2_1 As System.Windows.Forms.Label
	Friend WithEvents lblD3_0 As System.Windows.Forms.Label
	Friend WithEvents lblD3_1 As System.Windows.Forms.Label
	Friend WithEvents lblD4_0 As System.Windows.Forms.Label
	Friend WithEvents lblD4_1 As System.Windows.Forms.Label
	Friend WithEvents lstFloor As System.Windows.Forms.ListBox
	Friend WithEvents lstNotchOnOff As System.Windows.Forms.ListBox
	Friend WithEvents lstRoom2 As System.Windows.Forms.ListBox
	Friend WithEvents panDummy As System.Windows.Forms.Panel
	Friend WithEvents flexAreaCalc_6 As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexAreaCalc_4 As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexAreaCalc_5 As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexAreaCalc_3 As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexAreaCalc_2 As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexAreaCalc_1 As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexSystem As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents cboNotchKAll As System.Windows.Forms.ComboBox
	Friend WithEvents lstNotch10 As System.Windows.Forms.ListBox
	Friend WithEvents flexBuzaiVHS As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexBuzaiKitchen As C1.Win.C1FlexGrid.C1FlexGrid

	''' <summary>
	''' Declared with Dim at class level, so it is private to the form; as a Short it starts at 0
	''' until code assigns it.
	''' </summary>
	Dim mintRoomChangeFlg As Short


	''' <summary>
	''' VB array bounds are upper indices, so this holds four slots (0 to 3), and each stays Nothing
	''' until a button is stored in it.
	''' </summary>
	Private cmdMode(3) As System.Windows.Forms.Button
	''' <summary>
	''' Eleven slots, 0 to 10, all Nothing until filled.
	''' </summary>
	Public cmdNoti(10) As System.Windows.Forms.Button
	Public mlngRoomID As Integer
	''' <summary>
	''' Three slots, 0 to 2.
	''' </summary>
	Public optRASA(2) As System.Windows.Forms.RadioButton
	''' <summary>
	''' Seven slots, 0 to 6, separate from the six flexAreaCalc_n fields; a slot is Nothing until a
	''' grid is assigned to it.
	''' </summary>
	Public flexAreaCalcArea(6) As C1.Win.C1FlexGrid.C1FlexGrid

	<System.Diagnostics.DebuggerNonUserCode()> _
	Public Sub New()
		' The base Form must be constructed before InitializeComponent creates child controls and
		' adds them to it.
		MyBase.New()
		InitializeComponent()
	End Sub

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only on an explicit Dispose, not when the call comes
		' from finalization.
		If Disposing Then
			' The container can be Nothing when no component needed one, so it is checked before
			' disposing.
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		' The base call runs in both cases so the form's own window resources are always released.
		MyBase.Dispose(Disposing)
	End Sub
End Class
