' Declares part of the Windows form frmMain: the controls it holds (buttons, panels, labels, a
' group box, a text box and C1FlexGrid grids) and fields shared with other code. Option Strict Off
' allows implicit narrowing conversions and late binding across the class, while Option Explicit
' On still requires every variable to be declared.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "

    'Windows フォーム デザイナで必要です。

    Friend WithEvents cmdKikiCls_1 As System.Windows.Forms.Button
    ''' <summary>
    ''' WithEvents lets handler methods attach to these controls through Handles clauses, and
    ''' assigning a new control to one of these fields moves those handlers to it.
    ''' </summary>
    Friend WithEvents cmdHinban_1 As System.Windows.Forms.Button
    Friend WithEvents fraKekka As System.Windows.Forms.GroupBox
    Friend WithEvents panHantei_1 As System.Windows.Forms.Panel
    Friend WithEvents lblKyouyou As System.Windows.Forms.Label
    Friend WithEvents panHantei_0 As System.Windows.Forms.Panel
    Friend WithEvents panKyouyou_5 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle_5 As System.Windows.Forms.Label
    Friend WithEvents panKyouyou_4 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle_4 As System.Windows.Forms.Label
    Friend WithEvents panKyouyou_3 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle_3 As System.Windows.Forms.Label
    Friend WithEvents panKyouyou_2 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle_2 As System.Windows.Forms.Label
    Friend WithEvents panKyouyou_1 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle_1 As System.Windows.Forms.Label
    Friend WithEvents panKyouyou_0 As System.Windows.Forms.Panel
    Friend WithEvents lblTitle_0 As System.Windows.Forms.Label
    Friend WithEvents panItiran As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents fraRASA As System.Windows.Forms.Panel
    Friend WithEvents panHanteiMode As System.Windows.Forms.Panel
    Friend WithEvents flexOtherOrg As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexSelectOrg As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexKouseiPAC As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexKousei As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdUnitSetQhi As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtRoomMat As System.Windows.Forms.TextBox
#End Region

    ''' <summary>
    ''' Dim at class scope makes both fields Private, unlike the Public ones below, and both start
    ''' as Nothing.
    ''' </summary>
    Dim mstrBeforeRoomType As String, mstrBeforeNeedQ As String

    ''' <summary>
    ''' Public Short fields can be read and written by any code holding this form; they start at 0
    ''' and overflow past 32767.
    ''' </summary>
    Public mstrKikiChg As Short
    Public mintNotSelect As Short
    ''' <summary>
    ''' This 32-bit Integer is also 0 until assigned.
    ''' </summary>
    Public mlngRoomID As Integer

    Public mintOtherFD_Disp As Short

    Public mintKW_KWC As Short
End Class
