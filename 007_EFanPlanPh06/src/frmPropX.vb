' Designer-generated partial of a Windows Forms dialog: it declares the dialog's controls as
' WithEvents fields, two-slot arrays and counters, and Short and Single working values. The
' constructor builds the controls through InitializeComponent, and Dispose releases the component
' container before handing off to the base Form. The controls and state fields are shared with the
' other parts of the partial class. Those parts read and set them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPropX
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so handlers in other parts of the partial class can
    ''' attach with Handles clauses, and assigning a different control to one of these fields moves
    ''' those handlers to it.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblP As System.Windows.Forms.Label
    Friend WithEvents cboInOut As System.Windows.Forms.ComboBox
    Friend WithEvents lblSetuzoku_1 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lblSetuzoku_0 As System.Windows.Forms.Label
    Friend WithEvents chkSetuzoku_1 As System.Windows.Forms.CheckBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents cmdHinban As System.Windows.Forms.Button
    Friend WithEvents cboRoom As System.Windows.Forms.ComboBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txtRoom As System.Windows.Forms.TextBox
    Friend WithEvents cmdRoom As System.Windows.Forms.Button
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents chkNonUse As System.Windows.Forms.CheckBox
    Friend WithEvents lblSetti As System.Windows.Forms.Label
    Friend WithEvents cboSetti As System.Windows.Forms.ComboBox
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents panLine_1 As System.Windows.Forms.Panel
    Friend WithEvents panLine_0 As System.Windows.Forms.Panel
    Friend WithEvents lstRoomID As System.Windows.Forms.ListBox
    Friend WithEvents cboFloor As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstRoom0 As System.Windows.Forms.ListBox
    Friend WithEvents cboKobetu As System.Windows.Forms.ComboBox
    Friend WithEvents lblKobetu As System.Windows.Forms.Label
    Friend WithEvents lstRoomIDNew As System.Windows.Forms.ListBox
    Friend WithEvents lstRoom1 As System.Windows.Forms.ListBox
    Friend WithEvents lstRoomID0 As System.Windows.Forms.ListBox
    Friend WithEvents txtSizeBoxL As System.Windows.Forms.TextBox
    Friend WithEvents txtSizeBoxW As System.Windows.Forms.TextBox
    Friend WithEvents txtSizeBoxH As System.Windows.Forms.TextBox
    Friend WithEvents txtSizeL As System.Windows.Forms.TextBox
    Friend WithEvents txtSizeW As System.Windows.Forms.TextBox
    Friend WithEvents optAuto_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optAuto_0 As System.Windows.Forms.RadioButton
    Friend WithEvents lblBoxH As System.Windows.Forms.Label
    Friend WithEvents lblBoxL As System.Windows.Forms.Label
    Friend WithEvents lblBoxW As System.Windows.Forms.Label
    Friend WithEvents lblL As System.Windows.Forms.Label
    Friend WithEvents lblW As System.Windows.Forms.Label
    Friend WithEvents lblBoxSize As System.Windows.Forms.Label
    Friend WithEvents lblVHSSize As System.Windows.Forms.Label
    Friend WithEvents lblBoxZeta As System.Windows.Forms.Label
    Friend WithEvents lblBoxP As System.Windows.Forms.Label
    Friend WithEvents picZukei As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Upper bound 1 gives two elements, indexes 0 and 1, the same count as the _0 and _1 label and
    ''' checkbox fields above. Every element is Nothing until something assigns it. Only this array
    ''' is Public, while the matching checkbox array stays private.
    ''' </summary>
    Public lblSetuzoku(1) As Label
    Dim chkSetuzoku(1) As CheckBox
    ''' <summary>
    ''' mAiteID and mAiteSubNo each hold two Short values, indexes 0 and 1, and every element starts
    ''' at 0.
    ''' </summary>
    Dim mAiteID(1) As Short
    Dim mAiteSubNo(1) As Short
    Dim mstrHinban As String                '計算書にて使う見積品番
    Dim mintKikiFlg As Short
    Dim MintKikiType As Short
    Dim MintDsize As Short
    Dim MintDsizeW As Short
    Dim MintDsizeH As Short
    Dim MstrKigou As String
    ''' <summary>
    ''' Starts at 0 explicitly, so the flag is in a known state before the form's load handling
    ''' reads it.
    ''' </summary>
    Dim mintInfoWindowSw As Short = 0           'load時のフラグ処理抑止
    Dim mstrGrillOpt As String                  'ｸﾞﾘﾙｵﾌﾟｼｮﾝ記号
    Dim mintBunri As Short                      '分離型
    Dim mintSyuruiMode As Short = 0             '0:通常モード、1:アタッチメント選択モード
    Dim mintSetti As Short = 0                  '設置位置選択モード　0:登録抑止　1:登録有効
    ''' <summary>
    ''' These three are Public, unlike the private Dsize fields above, so code outside the form can
    ''' read or set them directly.
    ''' </summary>
    Public MintDsize_D As Short
    Public MintDsize_W As Short
    Public MintDsize_H As Short
    Dim mintFloorChg As Integer

    Dim mintAreaNo As Short = 0                 '外気取入口選択時のエリアNo
    Dim mintApplyKbn As Short = 0               '外気取入口・排気口選択時の設定タイプ（個別、一括）
    Dim MintKobetu As Short                     '一括入力フラグ
    Dim mintUpDown As Short = 0                 '排気口設定時の排気側フラグ
    Dim mstrLVHinban As String = ""             '一次の機器の品番
    '---------------------------------------------------------------------------------------------
    '   図面移動用構造体
    '---------------------------------------------------------------------------------------------
    Dim ConPointWork(20) As basZumen.POINTPROP
    ''' <summary>
    ''' The four counters are Short and begin at 0 with the form. Nothing in this part resets them.
    ''' </summary>
    Dim mintFaceCnt_R As Short
    Dim mintFaceCnt_L As Short
    Dim mintFaceCnt_U As Short
    Dim mintFaceCnt_D As Short

    Dim mintWidth As Short
    Dim mintLength As Short

    Dim mintF As Short
    Dim mintSyu As Short
    Dim msngzeta As Single

    '---------------------------------------------------------------------------------------------
    '20110216放射冷暖房ペリメータ対応
    '---------------------------------------------------------------------------------------------
    Dim mintBox_SizeFlg As Short
    ''' <summary>
    ''' The box dimensions are Short, so any value assigned must lie between -32768 and 32767. A
    ''' larger number, such as one converted from text, raises an overflow error on assignment.
    ''' </summary>
    Dim mintBox_W As Short
    Dim mintBox_L As Short
    Dim mintBox_H As Short
    Dim msngBox_zeta As Single
    Dim mintKobetu_Cancel As Short = 0

    ''' <summary>
    ''' InitializeComponent has to run first, because every WithEvents control field above stays
    ''' Nothing until it has run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose (disposing True). The Nothing
        ' check covers a form whose designer created no container-based components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call always runs, even when components is Nothing, so the Form still releases
        ' its window handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
