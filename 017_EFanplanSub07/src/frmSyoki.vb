' Holds the designer-side declarations of a Windows Forms form: its constructor, disposal and the
' controls it carries. These include two radio buttons in a group box, a code box with nine
' numbered text boxes, seven D_In text boxes laid out on four panels with labels, register and
' exit buttons, a data grid and a comment label. Constants numbered 0 to 15 and fixed-size control
' arrays give the numbered controls an index-based view. Public fields such as mintPtnNo, mstrType
' and mstrKanriNo carry values for the form's other code.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmSyoki
	Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "
	''' <summary>
	''' The control fields stay Nothing until InitializeComponent runs, so the constructor calls it
	''' before anything else touches them.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only for an explicit Dispose call, so the component container is
		' released then and not during finalization.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs in both cases, so the form's own resources are always released.
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents optHyoshi_0 As System.Windows.Forms.RadioButton
	Public WithEvents optHyoshi_1 As System.Windows.Forms.RadioButton
	Public WithEvents fraHyoshi As System.Windows.Forms.GroupBox
	Public WithEvents txtCode As System.Windows.Forms.TextBox
	Public WithEvents D_InK_1 As System.Windows.Forms.TextBox
	Public WithEvents D_InK_2 As System.Windows.Forms.TextBox
	Public WithEvents D_InK_3 As System.Windows.Forms.TextBox
	Public WithEvents D_InK_4 As System.Windows.Forms.TextBox
	Public WithEvents D_InK_5 As System.Windows.Forms.TextBox
	Public WithEvents D_InK_6 As System.Windows.Forms.TextBox
	Public WithEvents D_InK_7 As System.Windows.Forms.TextBox
	Public WithEvents D_InK_8 As System.Windows.Forms.TextBox
	Public WithEvents D_InK_9 As System.Windows.Forms.TextBox
	Public WithEvents fraCode As System.Windows.Forms.GroupBox
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents cmdRegist As System.Windows.Forms.Button
	Public WithEvents D_In_4 As System.Windows.Forms.TextBox
	Public WithEvents lblStatic_2 As System.Windows.Forms.Label
	Public WithEvents picPanel_2 As System.Windows.Forms.Panel
	Public WithEvents D_In_0 As System.Windows.Forms.TextBox
	Public WithEvents D_In_1 As System.Windows.Forms.TextBox
	Public WithEvents lblStatic_0 As System.Windows.Forms.Label
	Public WithEvents picPanel_0 As System.Windows.Forms.Panel
	Public WithEvents D_In_2 As System.Windows.Forms.TextBox
	Public WithEvents D_In_3 As System.Windows.Forms.TextBox
	Public WithEvents lblStatic_1 As System.Windows.Forms.Label
	Public WithEvents picPanel_1 As System.Windows.Forms.Panel
	Public WithEvents D_In_5 As System.Windows.Forms.TextBox
	Public WithEvents D_In_6 As System.Windows.Forms.TextBox
	Public WithEvents lblStatic_3 As System.Windows.Forms.Label
	Public WithEvents picPanel_3 As System.Windows.Forms.Panel
	Friend WithEvents txtDummy As System.Windows.Forms.TextBox
	Friend WithEvents dgView As System.Windows.Forms.DataGridView
	Friend WithEvents lblComent As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' The values run from 0 to 15, the same range as the indices of D_In. The BIKOU entries are
    ''' Public so code outside this class can use them.
    ''' </summary>
    Const mciD_BASHO_0 As Short = 0
    Const mciD_BASHO_1 As Short = 1
    Const mciD_UNCHIN_0 As Short = 2
    Const mciD_UNCHIN_1 As Short = 3
    Const mciD_KIGEN As Short = 4
    Const mciD_JOKEN_0 As Short = 5
    Const mciD_JOKEN_1 As Short = 6
    Public Const mciD_BIKOU_0 As Short = 7
    Public Const mciD_BIKOU_1 As Short = 8
    Public Const mciD_BIKOU_2 As Short = 9
    Public Const mciD_BIKOU_3 As Short = 10
    Public Const mciD_BIKOU_4 As Short = 11
    Public Const mciD_BIKOU_5 As Short = 12
    Public Const mciD_BIKOU_6 As Short = 13
    Public Const mciD_BIKOU_7 As Short = 14
    Public Const mciD_BIKOU_8 As Short = 15

    '-- 20110111 表パターンの登録
    Public mintPtnNo As Short
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is given a size with ReDim.
    ''' </summary>
    Public strInFormatS() As String '-- 20140501 運賃計算機能機能追加

    Public mstrType As String   '1:ラベル 2:表示パターン
    Public mstrKanriNo As String
    Private mfrmParent As System.Windows.Forms.Form

    ''' <summary>
    ''' In Visual Basic the number is the upper bound, so D_In(15) holds 16 slots, 0 to 15. For
    ''' example, D_In(mciD_BIKOU_8) is D_In(15), the last slot.
    ''' </summary>
    Public D_In(15) As System.Windows.Forms.TextBox
    ''' <summary>
    ''' This holds ten slots, 0 to 9, while the numbered D_InK_ controls run from 1 to 9.
    ''' </summary>
    Private D_InK(9) As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The two slots, 0 and 1, line up with optHyoshi_0 and optHyoshi_1.
    ''' </summary>
    Private optHyoshi(1) As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' This holds nine slots, 0 to 8.
    ''' </summary>
    Private lblStyle(8) As System.Windows.Forms.Label
End Class
