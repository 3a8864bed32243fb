' Declares the designer half of a Windows Forms dialog. The constructor builds its controls
' through InitializeComponent, and the Dispose override releases the components container before
' the base Form cleans up. The fields hold the form's controls, including several ComponentOne
' C1FlexGrid grids, list boxes, combo boxes and OK/Cancel buttons, plus private and public working
' values. Public fields such as mstrHinban, MintKikiType, MintDsize and mintKikiFlg_N can be read
' or set by code outside the form.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPropD_QD
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Field initializers run after the base Form constructor and before InitializeComponent, so
	''' those defaults are already in place while controls are built.
	''' </summary>
	Public Sub New()
		InitializeComponent()
	End Sub

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Try/Finally ensures MyBase.Dispose still runs if disposing the container throws.
		Try
			' The container is released only on an explicit Dispose call (disposing True), not
			' during finalization, and is skipped while components is still Nothing.
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			' Passing disposing through lets the base Form run the same explicit-versus-finalizer
			' handling.
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' WithEvents lets Handles clauses bind to these controls, and assigning a new control to a
	''' field moves those handlers to it.
	''' </summary>
	Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
	Friend WithEvents cmdHood As System.Windows.Forms.Button
	Friend WithEvents lblHoodHinban As System.Windows.Forms.Label
	Friend WithEvents lblHood As System.Windows.Forms.Label
	Friend WithEvents cboNotchAll As System.Windows.Forms.ComboBox
	Friend WithEvents lstRoomID1 As System.Windows.Forms.ListBox
	Friend WithEvents lstRoomID0 As System.Windows.Forms.ListBox
	Friend WithEvents lstRoom1 As System.Windows.Forms.ListBox
	Friend WithEvents lstRoom0 As System.Windows.Forms.ListBox
	Friend WithEvents cboKobetu As System.Windows.Forms.ComboBox
	Friend WithEvents lblKobetu As System.Windows.Forms.Label
	Friend WithEvents lstRoom As System.Windows.Forms.ListBox
	Friend WithEvents lstFilter As System.Windows.Forms.ListBox
	Friend WithEvents lblColor As System.Windows.Forms.Label
	Friend WithEvents cmdRoom As System.Windows.Forms.Button
	Friend WithEvents lbl6 As System.Windows.Forms.Label
	Friend WithEvents cboRoom As System.Windows.Forms.ComboBox
	''' <summary>
	''' flexSetuzokuBak, flexSetuzoku, flexQhiDBuzai and flexInQ are C1FlexGrid grids from the
	''' ComponentOne library.
	''' </summary>
	Friend WithEvents flexSetuzokuBak As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents txtRoom As System.Windows.Forms.TextBox
	Friend WithEvents lbl5 As System.Windows.Forms.Label
	Friend WithEvents cmdHinban As System.Windows.Forms.Button
	Friend WithEvents cboFloor As System.Windows.Forms.ComboBox
	Friend WithEvents flexSetuzoku As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents lblHinban As System.Windows.Forms.Label
	Friend WithEvents lbl4 As System.Windows.Forms.Label
	Friend WithEvents lbl2 As System.Windows.Forms.Label
	Friend WithEvents lbl1 As System.Windows.Forms.Label
	Friend WithEvents lstDuctSyu As System.Windows.Forms.ListBox
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents OK_Button As System.Windows.Forms.Button
	Friend WithEvents Cancel_Button As System.Windows.Forms.Button
	Friend WithEvents panZukei As System.Windows.Forms.Panel
	Friend WithEvents picZukei As System.Windows.Forms.PictureBox
	Friend WithEvents cboNotch As System.Windows.Forms.ComboBox
	Friend WithEvents lbl3 As System.Windows.Forms.Label
	Friend WithEvents lstRoomIDNew As System.Windows.Forms.ListBox
	Friend WithEvents cboSW As System.Windows.Forms.ComboBox
	Friend WithEvents lblSW As System.Windows.Forms.Label
	Friend WithEvents txtKeitou As System.Windows.Forms.TextBox
	Friend WithEvents lblKeitou As System.Windows.Forms.Label
	Friend WithEvents lblSetuzokuON As System.Windows.Forms.Label
	Friend WithEvents lblSetuzokuOff As System.Windows.Forms.Label
	Friend WithEvents flexQhiDBuzai As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents lblBuzai As System.Windows.Forms.Label
	Friend WithEvents flexInQ As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents lblQ As System.Windows.Forms.Label

	''' <summary>
	''' An upper bound of 1 gives two elements, at indexes 0 and 1; mAiteSubNo has the same shape.
	''' </summary>
	Private mAiteID(1) As Short 'ADD-2012/11/20
	Private mAiteSubNo(1) As Short 'ADD-2012/11/20
	Public mstrHinban As String 'UPDATE-2013/04/10
	Private mstrHinmei As String
	Private mintKikiFlg As Short
	Public MintKikiType As Short 'ADD 2013/04/10
	Public MintDsize As Short 'ADD 2013/04/19
	Private MstrKigou As String 'ADD 2013/04/10
	Private dintBuzaiID As Short 'ADD 2014/06/16

	Private mintSizeD As Short
	Private mintSizeW As Short

	''' <summary>
	''' An upper bound of 20 gives 21 POINTPROP elements, at indexes 0 through 20.
	''' </summary>
	Private ConPointWork(20) As basZumen.POINTPROP

	''' <summary>
	''' These five counters are Short fields, so each starts at zero.
	''' </summary>
	Private mintFaceCnt_R As Short
	Private mintFaceCnt_L As Short
	Private mintFaceCnt_U As Short
	Private mintFaceCnt_D As Short
	Private mintFaceCnt_C As Short 'ADD 2019/04/16

	Private MstrColor As String           '色コード
	Private mintInfoWindowSw As Short = 0 'ADD 2019/08/03

	' CLASS
	Private MintKobetu As Short 'ADD 2012/12/14

	Private mintBathSizeD As Short 'ADD 2013/11/05
	Private mintBathSizeW As Short 'ADD 2013/11/05

	Private mintTen_BM As Short 'ADD 2018/05/31
	Private mintTen_Interval As Short 'ADD 2018/05/31
	Private mintTen_Size As Short 'ADD 2018/05/31

	''' <summary>
	''' Public, so code outside the form can set it before the form is shown.
	''' </summary>
	Public mintKikiFlg_N As Integer 'ADD 2013/08/26

	Private mintShapeType As Integer
	Private mintFloorChg As Integer

	''' <summary>
	''' These explicit zeros equal the Short default, and mstrSWHinban starts as "" rather than
	''' Nothing.
	''' </summary>
	Private mintAreaNo As Short = 0 'ADD 2019/10/10
	Private mintApplyKbn As Short = 0 'ADD 2020/07/28
	Private mstrSWHinban As String = ""
	Private mintKobetu_Cancel As Short = 0 'ADD 2024/12/12
End Class
