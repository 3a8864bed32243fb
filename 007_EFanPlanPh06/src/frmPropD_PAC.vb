' Declares the fields and lifetime code of a Windows Forms dialog class. It holds designer-managed
' controls (check boxes, labels and C1FlexGrid grids) and the form's working state, such as part
' numbers, sizes, per-side face counts, colour arrays and flags, all kept at class level so every
' method of the class shares them. The constructor builds the controls, and the Dispose override
' releases the designer's component container before the base form cleans up.
Option Strict On
Option Explicit On

Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPropD_PAC
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These controls are declared WithEvents so that handlers in the class can bind to them with
    ''' Handles clauses. The fields stay Nothing until the constructor has run.
    ''' </summary>
    Friend WithEvents chkSya_0 As System.Windows.Forms.CheckBox
    Friend WithEvents lblstrLine13 As System.Windows.Forms.Label
    Friend WithEvents lblShape As System.Windows.Forms.Label
    Friend WithEvents lblstrLine13Rev As System.Windows.Forms.Label
    Friend WithEvents chkNonUse_3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNonUse_1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNonUse_0 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNonUse_2 As System.Windows.Forms.CheckBox
    Friend WithEvents flexSetuzoku As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblSetuzoku As System.Windows.Forms.Label
    Friend WithEvents flexSetuzokuBak As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexSetuzoku_K4 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexSetuzoku_K3 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexSetuzoku_K2 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexSetuzoku_K1 As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblKouseiNo As System.Windows.Forms.Label

    '相手のID
    Dim mAiteID(1) As Short
    ''' <summary>
    ''' In VB a declaration such as (1) sets the upper bound, so this array and the one above each
    ''' hold two elements, at indices 0 and 1.
    ''' </summary>
    Dim mAiteSubNo(1) As Short

    '選択された品番(半外品も含む)
    Public mstrHinban As String
    '品名
    Dim mstrHinmei As String
    Dim mintKikiFlg As Short
    '寸法種類
    Public MintKikiType As Short
    Public MintDsize As Short

    Dim MstrKigou As String '品番の記号部分を切り出して格納

    '選択された部材のID
    Dim dintBuzaiID As Short
    '選択された部材サイズ
    Dim mintSizeD As Short
    Dim mintSizeW As Short

    '押さえ
    Dim ConPointWork(20) As POINTPROP

    '面の数
    Dim mintFaceCnt_R As Short '右面の数
    Dim mintFaceCnt_L As Short '左面の数
    Dim mintFaceCnt_U As Short '上面の数
    Dim mintFaceCnt_D As Short '下面の数
    Dim mintFaceCnt_C As Short '中央面の数

    ''' <summary>
    ''' The field starts at 0, so the debug window stays hidden unless something sets the field to
    ''' 1.
    ''' </summary>
    Dim mintInfoWindowSw As Short = 0 'デバッグ情報ウィンドウ表示ｽｲｯﾁ (0:非表示,1:表示)

    '個別仕様結果（OKされていればKobetuSet,Cancelされていればfalse）
    Dim MintKobetu As Short

    '浴槽寸法(画面引き渡し)
    Dim mintBathSizeD As Short
    Dim mintBathSizeW As Short

    Dim mintTen_BM As Short '位置寸法（Ｘ座標）
    Dim mintTen_Interval As Short '間寸法
    Dim mintTen_Size As Short '全長

    Public mintKikiFlg_N As Integer
    Dim mintShapeType As Integer
    Dim mintFloorChg As Integer


    '立断面図の記号付記位置-始点(1:左端〜){旧内部記号コメント}
    Dim mintAreaNo As Short = 0
    '適用区分(0:適用範囲,1:代表範囲){}
    Dim mintApplyKbn As Short = 0

    '塗装色その他の色名称
    Dim mstrColorCodeName As String
    'オプションボタンの配列
    Dim optColorCode(14) As System.Windows.Forms.RadioButton
    '色名称の配列
    Dim strColorName(14) As String

    '正面意匠フラグ (0:かぶせ,1:組合せ)
    Public mintGaikiFlg As Short = 0
    '正面意匠変更スイッチ (0:変更前,1:変更後)
    Dim mintGaikiChgSw As Short = 0

    '車(浴槽)
    Dim chkSya(3) As CheckBox

    Dim mstrHinban_A9 As String 'A9品番
    Dim mintDaisu_A9 As Short   'A9台数
    Dim mstrHinban_Oa As String 'オプションA品番
    Dim mintDaisu_Oa As Short   'オプションA台数

    ''' <summary>
    ''' An upper bound of 4 gives five slots, indices 0 to 4. The four separate grid fields, K1 to
    ''' K4, are declared above.
    ''' </summary>
    Dim flexSetuzoku_K(4) As C1FlexGrid '接続コード一覧表

    ' 機器の非設置面(取り合い未設定面)
    Dim mintNonUse_L(3) As Short
    Dim mintNonUse_T(3) As Short
    Dim mintNonUse_L2(3) As Short
    Dim mintNonUse_T2(3) As Short
    ''' <summary>
    ''' Each of these arrays has four slots, 0 to 3. That is the same count as the four chkNonUse_0
    ''' to chkNonUse_3 check boxes.
    ''' </summary>
    Dim chkNonUse(3) As CheckBox

    Dim mintShape As Short 'タテ型1/横型0 機器の形状

    ' 取り消し処理（半外の追加）をした場合に1にする
    ' ※個別を取り消す為、SetKobetu_AF及びSetKobetu_Nの処理を行わない
    ' ※共通の個別用の情報は破棄されるので取り消し処理は必要ない
    Dim mintKobetu_Cancel As Short = 0

    ''' <summary>
    ''' InitializeComponent must run first, because it creates the controls that every other member
    ''' relies on.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are only disposed when disposing is True. During finalization, when disposing
        ' is False, no managed objects are touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form always gets the call, so it can release its own handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

End Class
