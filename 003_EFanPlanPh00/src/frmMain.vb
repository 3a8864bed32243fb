' Declares the fields of a Windows Forms window: a status strip with labels, a drop-down button,
' menu items and a progress bar; a tool strip of buttons split by separators; two panels with
' save, next and exit buttons; and input groups made of text boxes, check boxes, radio-button sets
' and grids. Most input controls come in two parallel sets, one plain and one carrying a 70 infix,
' with matching floor and location groups and kenzai check boxes, buttons and labels. Control
' arrays and Short fields follow the controls, for indexed access to numbered controls and for
' per-form state. Option Strict Off permits late binding and implicit narrowing conversions
' throughout the class.
Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every field declared WithEvents can be named in a Handles clause, and assigning a new object
    ''' to such a field detaches those handlers from the old control and attaches them to the new
    ''' one, so replacing a control through its field keeps its event wiring.
    ''' </summary>
    Friend WithEvents stbMain As System.Windows.Forms.StatusStrip
    Friend WithEvents stbMainLabel_1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbMainBtn_0 As System.Windows.Forms.ToolStripDropDownButton
    ''' <summary>
    ''' These menu item fields use Japanese identifiers, which Visual Basic accepts as ordinary
    ''' names; renaming one means changing every Handles clause and reference that uses it.
    ''' </summary>
    Friend WithEvents プラン作成ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 印刷ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 補助機能ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 初期ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 部屋名設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsMenuSpr As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuProgBar As System.Windows.Forms.ToolStripProgressBar
    ''' <summary>
    ''' The generically numbered menu items are declared out of numeric order (2 before 1, then 3 to
    ''' 5); their order on screen comes from the items collection they are added to, not from these
    ''' declarations or their digits.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 図面読込ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 縮尺設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Tool strip buttons appear in the order of the tool strip's Items collection, so the digit
    ''' suffixes here, including 51 to 53 with their own separators, fix neither a position nor an
    ''' index.
    ''' </summary>
    Friend WithEvents tlsMenuBtn3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsMenuBtn4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsMenuBtn5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsMenuBtn7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsMenuBtn8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsMenu As System.Windows.Forms.ToolStrip
    Friend WithEvents tlsMenuBtn2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsMenuBtn1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents panEco As System.Windows.Forms.Panel
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents tlsMenuBtn6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents stbMainLabel_0 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tlsMenuBtn52 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator52 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn53 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator53 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn51 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator51 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' cmdSave, cmdNext and cmdExit have counterparts cmdSave70, cmdNext70 and cmdExit70; each
    ''' button raises its own Click event, so a handler on one reaches its counterpart only if both
    ''' are listed in the same Handles clause.
    ''' </summary>
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdSave70 As System.Windows.Forms.Button
    Friend WithEvents cmdNext70 As System.Windows.Forms.Button
    Friend WithEvents cmdExit70 As System.Windows.Forms.Button
    Friend WithEvents gboxBukken As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' dgView is the only standard DataGridView here, while the four other grids are C1FlexGrid
    ''' controls with a different API, so grid code cannot be moved between them unchanged.
    ''' </summary>
    Friend WithEvents dgView As System.Windows.Forms.DataGridView
    Friend WithEvents txtInput_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMess As System.Windows.Forms.Label
    Friend WithEvents lblStatic_5 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_4 As System.Windows.Forms.Label
    Friend WithEvents cmdSyousai As System.Windows.Forms.Button
    Friend WithEvents fraStatic_7 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' optFloor_0 to optFloor_5 make six floor choices, with _5 declared further down; radio
    ''' buttons exclude each other only among siblings in the same parent container, so keeping one
    ''' floor at a time depends on all six sharing a container, not on their names.
    ''' </summary>
    Friend WithEvents optFloor_4 As System.Windows.Forms.RadioButton
    Friend WithEvents optFloor_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optFloor_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optFloor_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optFloor_0 As System.Windows.Forms.RadioButton
    Friend WithEvents fraStatic_2 As System.Windows.Forms.GroupBox
    Friend WithEvents optPowerSource_1 As System.Windows.Forms.RadioButton '電源(200V1,単相100V2)'
    Friend WithEvents optPowerSource_0 As System.Windows.Forms.RadioButton
    Friend WithEvents txtDate As System.Windows.Forms.TextBox '作成日付(日付書式)
    Friend WithEvents txtInput_0 As System.Windows.Forms.TextBox
    Friend WithEvents txtInput_1 As System.Windows.Forms.TextBox
    Friend WithEvents txtKanriNo As System.Windows.Forms.TextBox '管理№
    Friend WithEvents lblStatic_1 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_2 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_3 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_0 As System.Windows.Forms.Label
    Friend WithEvents fraStatic_4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKenzai As System.Windows.Forms.CheckBox
    Friend WithEvents optKenzai_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optKenzai_1 As System.Windows.Forms.RadioButton
    Friend WithEvents fraStatic_0 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Location choices run from optLocation_0 to optLocation_7, with _6 and _7 declared further
    ''' down, and the same parent-container rule decides which of the eight exclude each other.
    ''' </summary>
    Friend WithEvents optLocation_5 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation_4 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation_0 As System.Windows.Forms.RadioButton
    Friend WithEvents eboxsystem As System.Windows.Forms.GroupBox
    Friend WithEvents optSystem_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optSystem_0 As System.Windows.Forms.RadioButton
    Friend WithEvents fraDuctHinSw As System.Windows.Forms.Panel
    Friend WithEvents chkDuctHinSw As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdDuctHin As System.Windows.Forms.Button
    Friend WithEvents lblKenzai As System.Windows.Forms.Label
    Friend WithEvents lblStatic_6 As System.Windows.Forms.Label
    Friend WithEvents cmdKenzai As System.Windows.Forms.Button
    ''' <summary>
    ''' The 70 set spreads its input across three group boxes, gboxBukken70_0 to _2, where the plain
    ''' set uses the single gboxBukken; moving a radio button between boxes changes its parent and
    ''' thus which buttons it excludes.
    ''' </summary>
    Friend WithEvents gboxBukken70_0 As System.Windows.Forms.GroupBox
    Friend WithEvents fraStatic70_2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblStatic70_37 As System.Windows.Forms.Label
    Friend WithEvents txtInput70_2 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_3 As System.Windows.Forms.Label
    Friend WithEvents txtInput70_1 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_1 As System.Windows.Forms.Label
    Friend WithEvents txtInput70_0 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_2 As System.Windows.Forms.Label
    Friend WithEvents txtKanriNo70 As System.Windows.Forms.TextBox '管理№
    Friend WithEvents lblStatic70_0 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The 70 floor and location groups match the plain ones count for count, six floor buttons and
    ''' eight location buttons each, so the same index ranges 0 to 5 and 0 to 7 cover both sets.
    ''' </summary>
    Friend WithEvents optFloor70_4 As System.Windows.Forms.RadioButton
    Friend WithEvents optFloor70_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optFloor70_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optFloor70_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optFloor70_0 As System.Windows.Forms.RadioButton
    Friend WithEvents fraStatic70_4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdKenzai70 As System.Windows.Forms.Button
    Friend WithEvents lblKenzai70 As System.Windows.Forms.Label
    Friend WithEvents lblStatic70_61 As System.Windows.Forms.Label
    Friend WithEvents lblStatic70_39 As System.Windows.Forms.Label
    Friend WithEvents gboxBukken70_1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblMess70 As System.Windows.Forms.Label
    Friend WithEvents fraStatic70_0 As System.Windows.Forms.GroupBox
    Friend WithEvents optLocation70_5 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation70_4 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation70_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation70_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation70_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation70_0 As System.Windows.Forms.RadioButton
    Friend WithEvents chkKenzai70 As System.Windows.Forms.CheckBox
    Friend WithEvents gboxBukken70_2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtInput70_13 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_27 As System.Windows.Forms.Label
    Friend WithEvents txtInput70_12 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_26 As System.Windows.Forms.Label
    Friend WithEvents txtInput70_11 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_31 As System.Windows.Forms.Label
    Friend WithEvents txtInput70_10 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_30 As System.Windows.Forms.Label
    Friend WithEvents txtInput70_9 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_6 As System.Windows.Forms.Label
    Friend WithEvents txtInput70_8 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_28 As System.Windows.Forms.Label
    Friend WithEvents txtInput70_7 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_25 As System.Windows.Forms.Label
    Friend WithEvents txtInput70_6 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_21 As System.Windows.Forms.Label
    Friend WithEvents txtInput70_3 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_4 As System.Windows.Forms.Label
    Friend WithEvents cmdAite As System.Windows.Forms.Button
    Friend WithEvents txtInput70_5 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_42 As System.Windows.Forms.Label
    Friend WithEvents txtInput70_4 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic70_41 As System.Windows.Forms.Label
    Friend WithEvents lblComment70 As System.Windows.Forms.Label
    Friend WithEvents lblTytle_0 As System.Windows.Forms.Label
    Friend WithEvents optLocation70_7 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation70_6 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation_7 As System.Windows.Forms.RadioButton
    Friend WithEvents optLocation_6 As System.Windows.Forms.RadioButton
    Friend WithEvents optFloor70_5 As System.Windows.Forms.RadioButton
    Friend WithEvents optFloor_5 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' flexNotes, flexKousei, flexKouseiPAC and flexBuzai are grids from the C1.Win.C1FlexGrid
    ''' library, so the project needs a reference to that assembly to compile.
    ''' </summary>
    Friend WithEvents flexNotes As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblStatic_15 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtInput_3 to txtInput_6 extend the plain text boxes txtInput_0 to _2 declared above, giving
    ''' seven in all against fourteen in the 70 set, txtInput70_0 to txtInput70_13.
    ''' </summary>
    Friend WithEvents txtInput_4 As System.Windows.Forms.TextBox
    Friend WithEvents txtInput_3 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic_14 As System.Windows.Forms.Label
    Friend WithEvents txtInput_6 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic_17 As System.Windows.Forms.Label
    Friend WithEvents txtInput_5 As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic_16 As System.Windows.Forms.Label
    Friend WithEvents flexKousei As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexKouseiPAC As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzai As C1.Win.C1FlexGrid.C1FlexGrid

    ''' <summary>
    ''' The control arrays are declared without bounds, so each holds Nothing until an array is
    ''' assigned, and reading an element before that raises NullReferenceException; the mix of
    ''' Private and Public means other classes can reach txtInput70Array and the public option
    ''' arrays but not txtInputArray, optKenzai or optKenzai70.
    ''' </summary>
    Private txtInputArray() As TextBox
    ''' <summary>
    ''' As public fields, these arrays can be swapped wholesale or edited element by element from
    ''' outside the form; code holding an earlier reference keeps seeing the old array after a swap.
    ''' </summary>
    Public optPowerSourceArray() As System.Windows.Forms.RadioButton
    Public optFloorArray() As System.Windows.Forms.RadioButton
    Public optLocation() As System.Windows.Forms.RadioButton
    Private optKenzai() As System.Windows.Forms.RadioButton
    Public txtInput70Array() As TextBox
    Public optPowerSource70Array() As System.Windows.Forms.RadioButton
    Public optFloor70Array() As System.Windows.Forms.RadioButton
    Public optLocation70() As System.Windows.Forms.RadioButton
    Private optKenzai70() As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The Short fields hold values from -32768 to 32767 and start at 0 when the form is
    ''' constructed; with Option Strict Off an Integer assignment such as 40000 compiles but throws
    ''' OverflowException at run time, since Visual Basic checks integer overflow by default.
    ''' </summary>
    Private mintUpdateChkSw As Short
    Private mintDuctSwChg As Short
    Private mintHz_Sw As Short
    ''' <summary>
    ''' mintRoofMin and mintRoofMax are public, so other classes read and write them directly
    ''' without going through any method of the form.
    ''' </summary>
    Public mintRoofMin As Short
    Public mintRoofMax As Short
    ''' <summary>
    ''' mintHz_Start, like mintHz_Sw, is private, so only code inside frmMain can change it, and it
    ''' reads 0 until set.
    ''' </summary>
    Private mintHz_Start As Short

End Class
