' The designer half of the main window form: it declares every control as a field and groups some
' numbered controls into arrays. It also has the constructor and the Dispose override. The
' constructor runs the base Form constructor, then InitializeComponent, which creates and lays out
' the controls. Most controls are declared WithEvents, so handler methods in the class can attach
' to them with Handles clauses. The arrays are only sized here; their slots hold Nothing until
' something stores controls in them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Not declared WithEvents, so no Handles clause can bind to ToolTip1 events; it can still be
    ''' used by other modules because it is Public.
    ''' </summary>
    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Because these buttons are WithEvents, assigning a new Button to one of these fields moves
    ''' every Handles-bound handler to the new instance and detaches the old one.
    ''' </summary>
    Public WithEvents cmdMode_2 As System.Windows.Forms.Button
    Public WithEvents cmdMode_1 As System.Windows.Forms.Button
    Public WithEvents cmdMode_0 As System.Windows.Forms.Button
    Public WithEvents picPQ_1 As System.Windows.Forms.PictureBox
    Public WithEvents picPQ_0 As System.Windows.Forms.PictureBox
    Public WithEvents lblSw As System.Windows.Forms.Label
    Public WithEvents lblSyori As System.Windows.Forms.Label
    Public WithEvents fraSyori As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Fields from here on are Friend, visible only inside this assembly, unlike the Public fields
    ''' above. Most of them are ComponentOne C1FlexGrid controls.
    ''' </summary>
    Friend WithEvents flexSelect As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexOther As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents flexSystem2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexRoom As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexDuctB As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexDuctA As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzai As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboNotch As System.Windows.Forms.ComboBox
    Friend WithEvents lstRoom2 As System.Windows.Forms.ListBox
    Friend WithEvents lstFloor As System.Windows.Forms.ListBox
    Friend WithEvents fraRASA As System.Windows.Forms.GroupBox
    Friend WithEvents optRASA_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optRASA_0 As System.Windows.Forms.RadioButton
    Friend WithEvents PanelSyousai As System.Windows.Forms.Panel
    Friend WithEvents lblDuct As System.Windows.Forms.Label
    Friend WithEvents flexRA1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexRA0 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PanelPQ As System.Windows.Forms.Panel
    Friend WithEvents txtCalQ As System.Windows.Forms.TextBox
    Friend WithEvents PanelKanki As System.Windows.Forms.Panel
    Friend WithEvents C1FlexGrid1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblStatic12_1 As System.Windows.Forms.Label
    Friend WithEvents lblStatic12_0 As System.Windows.Forms.Label
    Friend WithEvents lblStatic12_6 As System.Windows.Forms.Label
    Friend WithEvents lblStatic12_2 As System.Windows.Forms.Label
    Friend WithEvents lblD2_1 As System.Windows.Forms.Label
    Friend WithEvents lblKekkaD_5 As System.Windows.Forms.Label
    Friend WithEvents lblD3_1 As System.Windows.Forms.Label
    Friend WithEvents lblD1_1 As System.Windows.Forms.Label
    Friend WithEvents lblD4_1 As System.Windows.Forms.Label
    Friend WithEvents lblKekkaD_7 As System.Windows.Forms.Label
    Friend WithEvents lblKekkaD_6 As System.Windows.Forms.Label
    Friend WithEvents lblKekkaD_4 As System.Windows.Forms.Label
    Friend WithEvents lblD2_0 As System.Windows.Forms.Label
    Friend WithEvents lblKekkaD_1 As System.Windows.Forms.Label
    Friend WithEvents lblD3_0 As System.Windows.Forms.Label
    Friend WithEvents lblD1_0 As System.Windows.Forms.Label
    Friend WithEvents lblD4_0 As System.Windows.Forms.Label
    Friend WithEvents lblKekkaD_3 As System.Windows.Forms.Label
    Friend WithEvents lblKekkaD_2 As System.Windows.Forms.Label
    Friend WithEvents lblKekkaD_0 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents C1FlexGrid2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1FlexGrid3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblQ0 As System.Windows.Forms.Label
    Friend WithEvents lblHinban As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite the flex prefix, this is a WinForms DataGridView and not a C1FlexGrid, so C1FlexGrid
    ''' members cannot be used on it; flexAuto, flexZumen and DataGridView1 below are DataGridViews
    ''' too.
    ''' </summary>
    Friend WithEvents flexPQPoint As System.Windows.Forms.DataGridView
    Friend WithEvents cmbFlex As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    ''' <summary>
    ''' The cmdNoti_ buttons are declared in descending order here and continue at cmdNoti_8 to
    ''' cmdNoti_15 further down; declaration order has no effect on layout or tab order.
    ''' </summary>
    Friend WithEvents cmdNoti_7 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_6 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_5 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_4 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_3 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_2 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_1 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_0 As System.Windows.Forms.Button
    Friend WithEvents cmdSA As System.Windows.Forms.Button
    Friend WithEvents cmdRA As System.Windows.Forms.Button
    Friend WithEvents flexRA As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblQ1 As System.Windows.Forms.Label
    Friend WithEvents lblP1 As System.Windows.Forms.Label
    Friend WithEvents picPQ As System.Windows.Forms.PictureBox
    Friend WithEvents flexPoint As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexConn As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdNoti_9 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_8 As System.Windows.Forms.Button
    Friend WithEvents lstNotchOnOff As System.Windows.Forms.ListBox
    Friend WithEvents flexRoomCalc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexDuctC As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzaiYuatu As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents panWork As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdKikiCls_1 As System.Windows.Forms.Button
    Friend WithEvents cmdHinban_1 As System.Windows.Forms.Button
    Friend WithEvents flexAuto As System.Windows.Forms.DataGridView
    Friend WithEvents flexZumen As System.Windows.Forms.DataGridView
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents C1FlexGrid4 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents C1FlexGrid5 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents chkDuctHinSw As System.Windows.Forms.CheckBox
    Friend WithEvents flexHinban As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexAreaCalc_6 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
    Friend WithEvents flexAreaCalc_4 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents flexAreaCalc_5 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lstRoomType As System.Windows.Forms.ListBox
    Friend WithEvents flexAreaCalc_3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lstDelHinban As System.Windows.Forms.ListBox
    Friend WithEvents flexAreaCalc_2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtKenzai As System.Windows.Forms.TextBox
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Friend WithEvents txtVC As System.Windows.Forms.TextBox
    Friend WithEvents lstRoomName As System.Windows.Forms.ListBox
    Friend WithEvents lstVent As System.Windows.Forms.ListBox
    Friend WithEvents flexAreaCalc_1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lstDelRoom As System.Windows.Forms.ListBox
    Friend WithEvents lblStatic6_1 As System.Windows.Forms.Label
    Friend WithEvents lblStatic6_11 As System.Windows.Forms.Label
    Friend WithEvents lstRoomHeigth As System.Windows.Forms.ListBox
    Friend WithEvents ListBox4 As System.Windows.Forms.ListBox
    Friend WithEvents cboNotchKAll As System.Windows.Forms.ComboBox
    Friend WithEvents lstNotch10 As System.Windows.Forms.ListBox
    Friend WithEvents flexBuzaiVHS As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzaiKitchen As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexRoomK As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexLocalKiki As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexLocal As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents fraMess As System.Windows.Forms.Panel
    Friend WithEvents lblProcess As System.Windows.Forms.Label
    Friend WithEvents lblMess As System.Windows.Forms.Label
    Friend WithEvents flexRA99 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexBuzaiQhi24 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdNoti_15 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_14 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_13 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_12 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_11 As System.Windows.Forms.Button
    Friend WithEvents cmdNoti_10 As System.Windows.Forms.Button

    ''' <summary>
    ''' A Short, so it holds values from -32768 to 32767; it starts at 0 when the form is created.
    ''' </summary>
    Private mintRoomChangeFlg As Short
    ''' <summary>
    ''' In VB the number is the upper bound, so this array has four slots, 0 to 3, while three
    ''' cmdMode_ buttons are declared. Each slot is Nothing until assigned, so a loop over all slots
    ''' must allow for empty ones.
    ''' </summary>
    Private cmdMode(3) As System.Windows.Forms.Button
    ''' <summary>
    ''' Upper bound 16 gives seventeen slots, 0 to 16, against the sixteen buttons cmdNoti_0 to
    ''' cmdNoti_15 declared above. At least one slot stays Nothing unless something else is stored
    ''' there.
    ''' </summary>
    Public cmdNoti(16) As System.Windows.Forms.Button
    ''' <summary>
    ''' Public and Integer, starting at 0 until something assigns a room ID.
    ''' </summary>
    Public mlngRoomID As Integer
    ''' <summary>
    ''' Three slots, 0 to 2, for the two optRASA_ radio buttons; slot 2 is Nothing unless assigned.
    ''' </summary>
    Public optRASA(2) As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Seven slots, 0 to 6. Like the other arrays, it holds no grids until they are stored in it.
    ''' </summary>
    Public flexAreaCalcArea(6) As C1.Win.C1FlexGrid.C1FlexGrid

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor and the Dispose method,
    ''' treating them as generated code.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        ' The base Form must exist before InitializeComponent adds controls to it. Every control
        ' field is Nothing until InitializeComponent returns, so code that touches controls must
        ' run after this line.
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Releases the form's resources; it can be reached from an explicit Dispose call or from
    ''' finalization.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call. On the finalizer path it is False,
        ' and other managed objects must not be touched because they may already be finalized.
        If Disposing Then
            ' components can be Nothing when no component needing the container was created, so
            ' the check avoids a NullReferenceException.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs in both cases, so the base Form still releases its window handle and, when
        ' Disposing is True, disposes its child controls.
        MyBase.Dispose(Disposing)
    End Sub
End Class
