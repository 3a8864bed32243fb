' Declares the form's designer controls and arrays for holding numbered controls by index, plus
' private state fields. The constructor builds the controls through InitializeComponent. Dispose
' frees the components container only when Disposing is True, then always hands off to the base
' Form.
Option Strict On
Option Explicit On

Partial Friend Class frmHinban
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Public WithEvents txtNoch As System.Windows.Forms.TextBox
    Public WithEvents txtHinban_1 As System.Windows.Forms.TextBox
    Public WithEvents txtHinban_0 As System.Windows.Forms.TextBox
    Public WithEvents cmdLouver As System.Windows.Forms.Button
    Public WithEvents cmdHontai_2 As System.Windows.Forms.Button
    Public WithEvents cmdHontai_1 As System.Windows.Forms.Button
    Public WithEvents cmdHontai_0 As System.Windows.Forms.Button
    Public WithEvents cmdSelect_0 As System.Windows.Forms.Button
    Public WithEvents leadKiki As AxTalsaZa.AxLEAD
    Public WithEvents fraKiki As System.Windows.Forms.GroupBox
    Public WithEvents lblStatic_13 As System.Windows.Forms.Label
    Public WithEvents fraStatic As System.Windows.Forms.GroupBox
    Public WithEvents lblNeedQ As System.Windows.Forms.Label
    Public WithEvents lblStatic_10 As System.Windows.Forms.Label
    Public WithEvents lblRoomName As System.Windows.Forms.Label
    Public WithEvents lblStatic_8 As System.Windows.Forms.Label

    ''' <summary>
    ''' A Visual Basic array bound is the upper index, so this holds four elements, indices 0
    ''' through 3.
    ''' </summary>
    Public leadHinban(3) As AxTalsaZa.AxLEAD

    Public cmdHontai(3) As Button

    Public lblHinban(3) As Label

    ''' <summary>
    ''' Three elements, indices 0 through 2.
    ''' </summary>
    Public txtHinban(2) As TextBox

    ''' <summary>
    ''' Starts as an empty string, so it is never Nothing before its first assignment.
    ''' </summary>
    Private mstrKikiSyu As String = ""

    Private mintHoodCtrl As Short = 0
    Private mintNowHoodCtrl As Short = 0

    Private mintNowKikiFlg_N As Integer = 0
    Private mintNowInoutFlg As Short = 0
    Private mintHoodPes_Chg As Short = 0
    Private mintHinbanRowHeight As Short = 0

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            ' The guard skips disposal when components is Nothing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs whether Disposing is True or False, so the base Form always releases its own
        ' resources.
        MyBase.Dispose(Disposing)
    End Sub
End Class
