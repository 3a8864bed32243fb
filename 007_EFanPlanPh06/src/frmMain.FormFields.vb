' Declares the main form's state: fixed-size arrays of labels, buttons, grids, list boxes and
' radio buttons, along with flags, counters and temporary values kept for the life of the form
' instance. Every array slot starts as Nothing, so a control must be placed in a slot before that
' slot is used. The constructor runs InitializeComponent, and Dispose releases the component
' container before handing off to the base form.
Imports C1.Win.C1FlexGrid
Imports EFanCheck60.FRE
Imports EFanCheck60.FrePropaty
Imports EFanCheck60.FreModule
Imports EFanPlanPh06.FRI
Imports EFanPlanPh06.FriModule

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '*********************************
    '　新規レイアウト選択フォーム
    '*********************************

    'Windows フォーム デザイナで必要です。

    Private lblLead(4) As System.Windows.Forms.Label
    ''' <summary>
    ''' VB array bounds are upper indices, so lblLead and leadMain each have five slots (0 to 4),
    ''' and the three-bound button and panel arrays below have three slots each.
    ''' </summary>
    Public leadMain(4) As AxTalsaZa.AxLEAD
    Private cmdMoveZukeiAll(2) As System.Windows.Forms.Button
    Private cmdSyousai(2) As System.Windows.Forms.Button
    Private cmdNext(2) As System.Windows.Forms.Button
    Private cmdExit(2) As System.Windows.Forms.Button
    Private Panel(2) As System.Windows.Forms.Panel
    Private cmdSyori(3) As System.Windows.Forms.Button
    ''' <summary>
    ''' Seventeen slots, 0 through 16.
    ''' </summary>
    Public cmdNoti(16) As System.Windows.Forms.Button
    ''' <summary>
    ''' Seven grids (0 to 6); the four list box arrays that follow each have six slots (0 to 5), so
    ''' they match in size.
    ''' </summary>
    Public flexAreaCalcArea(6) As C1.Win.C1FlexGrid.C1FlexGrid
    Public lstFloor0(5) As System.Windows.Forms.ListBox
    Public lstRoom0(5) As System.Windows.Forms.ListBox
    Public lstRoomID0(5) As System.Windows.Forms.ListBox
    Public lstRoomIDNew(5) As System.Windows.Forms.ListBox

    ''' <summary>
    ''' Dim at class level makes this private, and it starts in wall and ceiling mode.
    ''' </summary>
    Dim mblnSymbolSelect As Boolean = False '操作モード(False=壁、天井面　True=図形）
    Public mblnSymbolSelectMove As Boolean = False	 '図形（換気設備以外）を移動出来る様にする
    ''' <summary>
    ''' A separate Form object is created each time frmMain is constructed.
    ''' </summary>
    Public f As New Form
    Public SyousaiMode As Short = 0
    Private mintCK As Short = 0
    Private mintMsgOn As Short = 0

    Public mDuctLength As Single = 0        '再計算再表示用　ダクト長さ暫定
    Public mDuctCurve As Short = 0        '再計算再表示用　ダクト曲り個数暫定
    Public mintDuctCalc As Short = 0        '再計算再表示用　ダクト計算済フラグ
    Private mstrDuctList As String = ""      '再計算再表示用　ダクト一覧暫定
    Private mstrBeforeSelect As String = ""  '再計算再表示用　図形選択摘要

    Public mintSetuzokuSw As Short = 0        '再計算再表示用　ダクト一覧暫定
    Public mintMituDispSw As Short = 0        '見つからない表示(連動）
    Public msngRatio As Single = 0
    ''' <summary>
    ''' Declared as a String despite its prefix, and it starts as an empty string.
    ''' </summary>
    Public mintSelectPlanGroupNo As String = ""
    Public mstrPlanName As String = ""
    Public mlngRoomID As Integer = 0 'hoodCalc画面で使います。
    Public mintHoodSelectMode As Integer = 0
    Public mintSplitterSw As Short = 0  '分岐のフレキ表示（同じ部屋でフレキデータは二つ以上存在）
    Public mintHoodReadMode As Short = 0
    Public mintHoodReadModeAll As Short = 0
    Public mintHoodReadDuct As Short = 0
    Public mintHoodReadInOut As Short = 0

    ''' <summary>
    ''' Eight radio button slots, 0 through 7.
    ''' </summary>
    Public optApplyKbn(7) As System.Windows.Forms.RadioButton
    Public lblTitle1(5) As System.Windows.Forms.Label
    Public lblTitle2(5) As System.Windows.Forms.Label
    Public lblTitle3(5) As System.Windows.Forms.Label
    Public lblTitle4(5) As System.Windows.Forms.Label
    Public lblHantei1(5) As System.Windows.Forms.Label
    Public lblHantei2(5) As System.Windows.Forms.Label
    Public lblHantei3(5) As System.Windows.Forms.Label
    Public mintSyousaiDisp As Short = 0
    Public mintStartSw As Short = 0
    Public mintHeightDisplay As Short = 0
    ''' <summary>
    ''' Ten entries, 0 to 9, each starting at zero.
    ''' </summary>
    Public mintRing_Chk(9) As Short
    Public mintDC_Chk As Short = 0
    Public msngMaxPoint_Q As Single = 0 '～OUT
    Public msngMaxPoint_P As Single = 0 'IN～
    Public mintSP_Chk As Short = 0
    ''' <summary>
    ''' As a field initializer, this records when the form object was created, not when it is shown.
    ''' </summary>
    Private mLastRunTime As Date = Date.Now
    Private mintSystem2Height_0 As Short = 0
    Private mintSystem2Height_1 As Short = 0
    Public mintSystem2ChgSw As Short = 0
    Private mintFormStart As Short = 0
    Private mintBCDV_Chk As Short = 0
    Public mintNoti_On As Short = 0
    Public mintFilter1 As Short = 0
    Public mintFilter2 As Short = 0
    Public mintRotation As Short = 0
    Public mintBathSymbol As Short = 0
    Public mintFanType As Short = 0
    Public mintPaipe9 As Short = 0
    Public mintSonota As Short = 0
    Public mintYuuatuSangyou As Short = 0
    Public mintIAQ_SW As Short = 0
    Public mstrIAQ_SW10 As String = ""
    Public mstrIAQ_SW20 As String = ""
    Private mintPQRetry As Short = 0
    Private mstrBeforeNotchB As String = ""
    Private mintNotchTypeB As Short = 0
    Private mstrBeforeNotchC As String = ""
    Private mintNotchTypeC As Short = 0

    ''' <summary>
    ''' The field initializers above have already run by this point.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form's Dispose runs even if releasing the components throws.
        Try
            ' On the finalizer path (disposing False) the managed components are left alone, and
            ' the Nothing check covers a form that has no component container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
