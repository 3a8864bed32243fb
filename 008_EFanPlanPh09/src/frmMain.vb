' Declares the main window's controls and a few class-level fields, as one part of a partial
' Windows Forms class. Every control field is Friend, so other code in the same assembly can reach
' it. Each is also WithEvents, so handlers elsewhere in the class can bind with Handles clauses.
' Option Strict Off applies only to this file and allows implicit narrowing conversions and late
' binding here.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' C1FlexGrid is the ComponentOne grid control. Assigning a new object to a WithEvents field
    ''' moves any Handles-bound handlers to that object, and assigning Nothing detaches them.
    ''' </summary>
    Friend WithEvents flexDuctBuzaiEdit1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tlsMenuBtn51 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator51 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn52 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator52 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn53 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator53 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents flexChk_1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexChk_0 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents KigouRatioUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents SubMenu1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuAreaBox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cboNotch As System.Windows.Forms.ComboBox
    Friend WithEvents lstNotchOnOff As System.Windows.Forms.ListBox
    Friend WithEvents stbMainLabel_1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lstNotch10 As System.Windows.Forms.ListBox
    Friend WithEvents DispBackgroundUpDown As System.Windows.Forms.NumericUpDown
    Friend WithEvents lstVentSize As System.Windows.Forms.ListBox
    Friend WithEvents flexAdjust As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents panHanreiDisp As System.Windows.Forms.Panel
    Friend WithEvents optHanreiDisp_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optHanreiDisp_0 As System.Windows.Forms.RadioButton
    Friend WithEvents lstTagName_1 As System.Windows.Forms.ListBox
    Friend WithEvents lstTagName_0 As System.Windows.Forms.ListBox
    Friend WithEvents stbMainLabel_Copy As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbMainCmdKaizyo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbMainDummy_0 As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can touch the controls
    ''' above directly, without Invoke.
    ''' </summary>
    Friend WithEvents AutoSaveTimer As System.Windows.Forms.Timer
    Friend WithEvents MenuVentCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubMenuPaste As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuPaste_Kaizyo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stbMainDummy_1 As System.Windows.Forms.ToolStripStatusLabel

#Region "宣言領域------------------------------------------------------"
    ''' <summary>
    ''' Short is a 16-bit integer, so these two fields hold values from -32768 to 32767, and as
    ''' class fields they start at zero.
    ''' </summary>
    Dim intRoomRowColChg As Short
    Dim intDuctRowColChg As Short

    ''' <summary>
    ''' Dim at class level makes this field Private, and it holds 0 until it is assigned.
    ''' </summary>
    Dim mintIntervalMinute As Integer

#End Region
End Class
