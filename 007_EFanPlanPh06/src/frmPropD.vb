' Declares the designer-generated partial form class, with a column-index enumeration, disposal of
' its component container, and fields that record a device's identity, sizes, per-face connection
' counts and rule flags. The constructor runs InitializeComponent, so the designer's controls
' exist before any other code on the form uses them. Dispose releases the components before the
' base form is disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPropD
    Inherits System.Windows.Forms.Form
    ' flexSetuzoku の列（frmPropKKan と同じ並び）
    Public Enum SetuzokuIndex As Integer
        ''' <summary>
        ''' RASA is pinned to 0 and each later member takes the next integer, so SubNo is 1 and Y is
        ''' 15. Inserting or reordering members shifts every later column index.
        ''' </summary>
        RASA = 0
        SubNo
        Dsize
        DsizeW
        DsizeH
        AiteDsize
        AiteDsizeW
        AiteDsizeH
        Kaizyo
        NonUse
        BuzaiSubNo
        AiteID
        AiteSubNo
        AiteKigou
        X
        Y
    End Enum

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer adds no component that needs disposal, and
        ' the check avoids a null reference. On the finalizer path, where disposing is False,
        ' managed components are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases, so the form's own resources are released.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

#Region " 変 数 宣 言 "
    ''' <summary>
    ''' Upper bound 1 gives each of these two arrays two elements, at indices 0 and 1.
    ''' </summary>
    Private mAiteID(1) As Short
    Private mAiteSubNo(1) As Short
    Public mstrHinban As String
    Private mstrHinmei As String            '品名
    Private mintKikiFlg As Short
    Public MintKikiType As Short
    Public MintDsize As Short
    Private MstrKigou As String
    Private dintBuzaiID As Short
    Private mintSizeD As Short
    Private mintSizeW As Short
    ''' <summary>
    ''' Upper bound 20 gives 21 POINTPROP slots, at indices 0 through 20.
    ''' </summary>
    Private ConPointWork(20) As POINTPROP       'For::サイズスイッチ抵抗ポイントの移動位置記憶用ワーク
    Private mintFaceCnt_R As Short              '右面の接続口数
    Private mintFaceCnt_L As Short              '左面の接続口数
    Private mintFaceCnt_U As Short              '上面の接続口数
    Private mintFaceCnt_D As Short              '下面の接続口数
    Private mintFaceCnt_C As Short
    Private MstrColor As String
    Private mintInfoWindowSw As Short = 0       '説明文の表示状態を示すスイッチ  ADD 2007/09/06

    Private mstrFilter As String                    'フィルター品番
    Private mstrNOxFilter As String                    'フィルター品番
    Private mstrBR1 As String                   '建物寸法品番1
    Private mstrBR2 As String                   '建物寸法品番2

    Private MintKobetu As Short             ' 個別ロジックで使用(2011/03/22)

    Private mintRotation As Short           '２０１７年改正　浴室入切替：０－標準　１－強

    Public mintKikiFlg_N As Integer         ' 新機種用 0:旧機種  1:新機種(2012/02/22)

    Private mintShapeType As Integer        '' 形状 (basDimension.ShpStd. ) 
    Private mintBCFD As Short               '' BCFD (0:BCFD無し  1:BCFD付き)

    Private mintFloorChg As Integer         '' 0:なし  1:あり(2012/06/15)

    ''' <summary>
    ''' Bound 4 gives five slots in each array. No controls are created here, so each element is
    ''' Nothing until it is assigned.
    ''' </summary>
    Public cmdBuzai(4) As System.Windows.Forms.Button      '' 17/05/15
    Public lblBuzai(4) As System.Windows.Forms.Label       '' 17/05/15
    Private mintAreaNo As Short = 0                 '//2012/12/03(新ルール)  グループＩＤ(被制迷防止住のため)
    Private mintApplyKbn As Short = 0               '//2012/12/03(新ルール)  ApplyKbn

    Private mstrSWHinban As String = ""              'サイズＳＷの品番

    Public mintZetaHand As Short = 0                'ゼータ補正    2014年LCA対応
    Public mintYuatuBuzai As Short = 0              '機種別圧資材集計   2014年LCA対応

    Private mintBathSizeD As Short
    Private mintBathSizeW As Short
    Private mintTen_BM As Short
    Private mintTen_Interval As Short
    Private mintTen_Size As Short

    Private mintDsizeDispW As Short = 0           '機種Ｄサイズの表示幅（表示ルール）
    Private mstrLVHinban As String = ""              '2017/02/17
    Private mintKobetu_Cancel As Short = 0          ' 個別ロジックのキャンセルフラグ(2011.07.13)	
#End Region

    Public Sub New()
        ' The base Form constructor runs before InitializeComponent adds and configures the
        ' controls.
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
