' Declares the main form's designer-generated controls as fields: menu items, status-strip labels,
' buttons, list boxes, labels, a NumericUpDown, a panel and several C1FlexGrid grids. It also
' holds a few Short constants and Public Integer and MIN_MAX fields. Every control is a WithEvents
' field, so any Handles clause naming one binds to its events. Option Strict Off lets implicit
' narrowing conversions and late binding compile in this file only, while Option Explicit On still
' requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports EFanPlanPh06.EFanCommon
Imports System.Windows.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend makes these reachable from any code in the same assembly; with WithEvents, assigning
    ''' a new control to a field moves Handles-bound handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents MenuPaste_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuPaste_90 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuPaste_180 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuPaste_270 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Each C1FlexGrid comes from the ComponentOne grid library and is its own field, so code that
    ''' touches several grids must name each one; they cannot be indexed as an array.
    ''' </summary>
    Friend WithEvents flexPQDuct As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexRA99 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdScale_S As System.Windows.Forms.Button
    ''' <summary>
    ''' These status-strip labels are separate fields, so their order on the strip comes from how
    ''' they are added to it, not from these declarations.
    ''' </summary>
    Friend WithEvents stbMainDummy_0 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbMainLabel_Copy As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbMainCmdKaizyo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuPaste_Kaizyo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdRoomSyousai As System.Windows.Forms.Button
    Friend WithEvents panKigou As System.Windows.Forms.Panel
    Friend WithEvents lblKigouSize As System.Windows.Forms.Label
    ''' <summary>
    ''' Its Value is Decimal; under Option Strict Off it can go straight into an Integer, and that
    ''' conversion rounds half to even, so 2.5 becomes 2.
    ''' </summary>
    Friend WithEvents KigouRatioUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents MenuBaseLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stbMainCmdBaseOFF As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbMainDummy_1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblQR As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblQY As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents stbMainCmdHozyo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbMainTxtPit As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lstDC_chk As System.Windows.Forms.ListBox
    Friend WithEvents lblDC_chk As System.Windows.Forms.Label
    Friend WithEvents cmdKigou As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lstSP_chk As System.Windows.Forms.ListBox
    Friend WithEvents lblSP_chk As System.Windows.Forms.Label
    Friend WithEvents MenuMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents flexBuzaiPAC As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexPACBuzai As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexKouseiPAC As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexKousei As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzai_Hitu2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdSiyou As System.Windows.Forms.ToolStripButton
    Friend WithEvents flexBuzaiQhi24 As C1.Win.C1FlexGrid.C1FlexGrid
    ''' <summary>
    ''' The cmdNoti buttons are declared from 15 down to 10 as separate fields with no array, so a
    ''' loop over them must list each name.
    ''' </summary>
    Friend WithEvents cmdNoti_15 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_14 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_13 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_12 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_11 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_10 As System.Windows.Forms.Button

    ''' <summary>
    ''' Both limits are Short constants. In expressions with Integer coordinates they widen to
    ''' Integer, so using them there cannot overflow Short.
    ''' </summary>
    Private Const mclngLimitCurve As Short = 15 'カーソルとして有効な範囲を定義
    Private Const mclngLimitCurveAngle As Short = 10

    '-コントロールの配列宣言開始-----------------------------------------------


    Private Const mcintPanelNomal As Short = 200
    ''' <summary>
    ''' mcintPanelWide is 100 more than mcintPanelNomal; as Short constants, both widen to Integer
    ''' without loss when given to a Width.
    ''' </summary>
    Private Const mcintPanelWide As Short = 300

    '-コントロールの配列宣言終了-----------------------------------------------

    '－プライベート変数宣言開始－－－－－－－－－－－－－－－－－－－－－－－－－－－－

    ''' <summary>
    ''' Both start at 0 until a click is recorded, which cannot be told apart from a real click at
    ''' the origin.
    ''' </summary>
    Public mintClickX As Integer
    Public mintClickY As Integer

    '特注品に使うパターンはどれか指定

    '機器表計算用

    'Zoomで入れ替えた概略図を表示するSw

    '選択されているプランの groupNo を保持する
    Private mintSelectPlanGroupNoSelectIndex As Short '前回の選択アイテム番号（Indexなので戻すことは不可）

    ''' <summary>
    ''' Starts at 0 until assigned, so an interval built from it is zero minutes.
    ''' </summary>
    Private mintIntervalMinute As Integer

    '予算書
    '行ズッコケ対策
    '―――――――――――――――――――――――
    '―――――――――――――――――――――――

    '計画図
    '―――――――――――――――――――――――
    'Sizeの再計算
    Public mintSA As MIN_MAX
    ''' <summary>
    ''' These Public fields can be read and overwritten by any code holding a frmMain reference, and
    ''' nothing here sets them, so they keep their default value until assigned.
    ''' </summary>
    Public mintRA As MIN_MAX
    Public mintWC As MIN_MAX
    Public mintBR As MIN_MAX
    'フィルター2枚の記号
    'VHS用吹出

    Public mintEA As MIN_MAX
    ''' <summary>
    ''' Like the fields above, these are not set here and start at their default value.
    ''' </summary>
    Public mintOA As MIN_MAX

    'ファン種別

    'DLXで追加


    'IAQ　sw'

    'Qによる再計算


End Class
