' A Windows Forms dialog class that declares its own controls and a set of fields holding the
' dialog's working state. Construction runs InitializeComponent before anything else, and disposal
' releases the components container before handing off to the base form. Its controls are declared
' WithEvents, so any handler written with a Handles clause is attached as each control field is
' assigned. Most other fields are public strings and Short flags that start as "" or 0, plus two
' private Short values that start at -1.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUnitSet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent runs first because the WithEvents control fields are Nothing until
    ''' assigned, so any code that touches a control must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the container throws, so the base
        ' form is always released.
        Try
            ' When disposing is False, as on the finalizer path, managed objects are left alone,
            ' and the Nothing check covers a form whose container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to whatever control instance is in the field, and
    ''' assigning a new instance moves those handlers to it.
    ''' </summary>
    Friend WithEvents cmdRingF_1 As System.Windows.Forms.Button
    Friend WithEvents cmdRingF_0 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdKaizyo_H As System.Windows.Forms.Button
    Friend WithEvents cmdKensaku_H As System.Windows.Forms.Button
    Friend WithEvents chkKikiListPes_H As System.Windows.Forms.CheckBox
    Friend WithEvents cmdKaizyo_G As System.Windows.Forms.Button
    Friend WithEvents cmdKensaku_G As System.Windows.Forms.Button
    Friend WithEvents chkKikiListPes_G As System.Windows.Forms.CheckBox
    Friend WithEvents cmdKankiKbnAll As System.Windows.Forms.Button
    Friend WithEvents lblStatic_9 As System.Windows.Forms.Label
    Friend WithEvents cboSW As System.Windows.Forms.ComboBox
    Friend WithEvents lblSW As System.Windows.Forms.Label
    Friend WithEvents lblApplyKbn As System.Windows.Forms.Label

    ''' <summary>
    ''' This is a separate field from the public strDuct_Syurui below, because the m prefix is part
    ''' of the name even though VB ignores case.
    ''' </summary>
    Private mstrDuct_Syurui As String = ""

    Public mintZyouhou As Short = 0 '0:文字入力 1:リボン選択

    'REV符号のクリア人力
    Public mintRevSw As Short = 0

    '図面登録"時にダブルクリックで表れる部材一覧には、当初"０の部材が表れない為、その対応
    Public strHinban_OutHood75 As String = ""
    ''' <summary>
    ''' These part-number fields are public, so any code holding the form can read or set them, and
    ''' each one starts as "".
    ''' </summary>
    Public strHinban_OutHood100 As String = ""
    Public strHinban_OutHood125 As String = ""
    Public strHinban_OutHood150 As String = ""
    Public strHinban_OutHood200 As String = ""
    Public strHinban_OutHood250 As String = ""
    Public strHinban_OutHood300 As String = ""
    Public strHinban_InHood75 As String = ""
    Public strHinban_InHood100 As String = ""
    Public strHinban_InHood125 As String = ""
    Public strHinban_InHood150 As String = ""
    Public strHinban_InHood200 As String = ""
    Public strHinban_InHood250 As String = ""
    Public strHinban_InHood300 As String = ""

    Public strHinban_OutGril50 As String = ""
    Public strHinban_OutGril100 As String = ""
    Public strHinban_OutGril125 As String = ""
    Public strHinban_OutGril150 As String = ""
    Public strHinban_OutGril200 As String = ""
    Public strHinban_OutGril250 As String = ""
    Public strHinban_OutGril300 As String = ""
    Public strHinban_OutGril350 As String = ""
    ''' <summary>
    ''' In the grille and elbow groups, the 75 size is listed after 350 rather than in size order.
    ''' </summary>
    Public strHinban_OutGril75 As String = ""
    Public strHinban_InGril50 As String = ""
    Public strHinban_InGril100 As String = ""
    Public strHinban_InGril125 As String = ""
    Public strHinban_InGril150 As String = ""
    Public strHinban_InGril200 As String = ""
    Public strHinban_InGril250 As String = ""
    Public strHinban_InGril300 As String = ""
    Public strHinban_InGril350 As String = ""
    Public strHinban_InGril75 As String = ""
    ''' <summary>
    ''' The elbows come in a _1 set and a _2 set that cover the same nine sizes.
    ''' </summary>
    Public strHinban_Elbow50_1 As String = ""
    Public strHinban_Elbow100_1 As String = ""
    Public strHinban_Elbow125_1 As String = ""
    Public strHinban_Elbow150_1 As String = ""
    Public strHinban_Elbow200_1 As String = ""
    Public strHinban_Elbow250_1 As String = ""
    Public strHinban_Elbow300_1 As String = ""
    Public strHinban_Elbow350_1 As String = ""
    Public strHinban_Elbow75_1 As String = ""
    Public strHinban_Elbow50_2 As String = ""
    Public strHinban_Elbow100_2 As String = ""
    Public strHinban_Elbow125_2 As String = ""
    Public strHinban_Elbow150_2 As String = ""
    Public strHinban_Elbow200_2 As String = ""
    Public strHinban_Elbow250_2 As String = ""
    Public strHinban_Elbow300_2 As String = ""
    Public strHinban_Elbow350_2 As String = ""
    Public strHinban_Elbow75_2 As String = ""

    Private mstrNowHinban As String = ""
    ''' <summary>
    ''' Starts at -1, a value no zero-based list index takes, until a current index is set.
    ''' </summary>
    Private mintNowIndex As Short = -1

    Private mintNowBuzaiID As Short = -1
    Private mintNowSyuSet As Short = 0
    ''' <summary>
    ''' With no initializer this Integer starts at 0, as MintKobetu does below.
    ''' </summary>
    Private mintFloorChg As Integer
    Private mstrNowSWHinban As String = "" '2014/12/23

    Public strDuct_Hood As String = ""
    Public strDuct_Gril As String = ""
    Public strDuct_Syurui As String = ""

    ''' <summary>
    ''' The ...Bak fields sit beside current values such as MintKobetu, and each starts at "" or 0.
    ''' </summary>
    Private strRoomNameBak As String = ""
    Private intRoomIDBak As Short = 0
    Private MintKobetu As Short
    Private intKobetuBak As Short = 0
    Private strFloorBak As String = ""
    Private intChkStart As Short = 0
    Private mintAreaNo As Short = 0
    Private mintApplyKbn As Short = 0
    Private mintKobetu_Cancel As Short = 0

End Class
