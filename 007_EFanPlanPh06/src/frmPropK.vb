' Declares the designer-side half of a Windows Forms dialog. It holds the enums that name the
' columns of the connection grid and the row and column positions of the box-size grid, the
' control fields, and the private state fields that the rest of the form's code reads and writes.
' Its only behaviour is construction, which builds the controls through InitializeComponent, and
' disposal, which releases the component container before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPropK
    Inherits System.Windows.Forms.Form
    ' flexSetuzoku の列（frmPropKKan と同じ並び）
    Public Enum SetuzokuIndex As Integer
        ''' <summary>
        ''' RASA is fixed at 0 and each later member counts up by one, so the members map straight
        ''' to zero-based grid column indices. That gives sixteen columns, from RASA = 0 to Y = 15,
        ''' with AiteID = 11 and X = 14.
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
    ' flexBoxSize の行と列（frmPropK.3 の書き込み位置のとおり）
    Public Enum BoxSizeRow As Integer
        ''' <summary>
        ''' The rows are numbered from 1, so index 0 of flexBoxSize is not named by this enum.
        ''' Width, Length and Distance sit at rows 1, 2 and 3.
        ''' </summary>
        Width = 1
        Length = 2
        Distance = 3
    End Enum
    ''' <summary>
    ''' The columns also start at 1, so A, B and C address grid columns 1 to 3. A cell is found by
    ''' pairing a BoxSizeRow with a BoxSizeCol, for example Length and B gives row 2, column 2.
    ''' </summary>
    Public Enum BoxSizeCol As Integer
        A = 1
        B = 2
        C = 3
    End Enum

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblP As System.Windows.Forms.Label
    Friend WithEvents lblHinban As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents cmdHinban As System.Windows.Forms.Button
    Friend WithEvents cboRoom As System.Windows.Forms.ComboBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents txtRoom As System.Windows.Forms.TextBox
    Friend WithEvents cmdRoom As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lstRoomID As System.Windows.Forms.ListBox
    Friend WithEvents cboFloor As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstRoom0 As System.Windows.Forms.ListBox
    Friend WithEvents cboKobetu As System.Windows.Forms.ComboBox
    Friend WithEvents lblKobetu As System.Windows.Forms.Label
    Friend WithEvents lstRoomIDNew As System.Windows.Forms.ListBox
    Friend WithEvents lstRoom1 As System.Windows.Forms.ListBox
    Friend WithEvents lstRoomID0 As System.Windows.Forms.ListBox
    Friend WithEvents optBox_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optBox_0 As System.Windows.Forms.RadioButton
    Friend WithEvents lblBoxSize As System.Windows.Forms.Label
    Friend WithEvents lblGF_Flg As System.Windows.Forms.Label
    Friend WithEvents panZukei As System.Windows.Forms.Panel
    Friend WithEvents lbl_R As System.Windows.Forms.Label
    Friend WithEvents lbl_L As System.Windows.Forms.Label
    Friend WithEvents lbl_D As System.Windows.Forms.Label
    Friend WithEvents lbl_U As System.Windows.Forms.Label
    Friend WithEvents picZukei As System.Windows.Forms.PictureBox
    Friend WithEvents flexSetuzokuBak As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexSetuzoku As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lblBox_Flg As System.Windows.Forms.Label
    Friend WithEvents optGF_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optGF_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optBox_2 As System.Windows.Forms.RadioButton
    Friend WithEvents flexBoxSize As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents panBox As System.Windows.Forms.Panel
    Friend WithEvents panGF As System.Windows.Forms.Panel
    Friend WithEvents lblDuctKoumoku As System.Windows.Forms.Label

    '相手先の識別NO（モードレスダイヤログ　相手先がFAN,BOX,ROOM領域の時の相手先識別号）
    Private mAiteID(1) As Short
    Private mAiteSubNo(1) As Short
    Private mstrHinban As String
    Private mintKikiFlg As Short                      '機器flg （True:前　False:後）
    Private MintKikiType As Short                    '機器Type (1-6:給気 3-FD)
    Private MintDsize As Short                        'ダクトサイズ (1-8:)
    Private MstrKigou As String                      '記号
    Private dintBuzaiID As Short                      '部材ID
    Private mintInfoWindowSw As Short = 0            '情報ウィンドウ表示スイッチ
    Private mstrGrillOpt As String                   'ｸﾞﾘﾙｵﾌﾟｼｮﾝ
    Private mintBunri As Short                        '分離取込区分（ｸﾞﾘﾙｵﾌﾟｼｮﾝ用）
    Private mintSyuruiMode As Short = 0
    Private mintSetti As Short = 0
    ''' <summary>
    ''' These three size fields are Public, unlike most of the state here, so code outside the form
    ''' can read or set the D, W and H duct dimensions directly.
    ''' </summary>
    Public MintDsize_D As Short                       'ダクトサイズＤ（寸法指定モード用）
    Public MintDsize_W As Short                       'ダクトサイズＷ
    Public MintDsize_H As Short                       'ダクトサイズＨ
    Private mintFloorChg As Integer                   '階移動処理中止フラグ
    Private mintAreaNo As Short = 0                   'エリアNo
    Private mintApplyKbn As Short = 0             '一括処理の対象区分（1:現在ﾌﾛｱに反映 2:全てﾌﾛｱに反映
    Private MintKobetu As Short                       '個別指定(0:全般 1:個別指定)
    ''' <summary>
    ''' An upper bound of 20 gives 21 elements, indices 0 to 20. That matches the count in the
    ''' trailing comment: one connector plus twenty segments.
    ''' </summary>
    Private ConPointWork(20) As basZumen.POINTPROP    'ポイント属性構造体（外部ダクトコネクタ用）　コネクタ数１個＋２０本(建物形状を20角形で近似)
    Private mintFaceCnt_R As Short
    Private mintFaceCnt_L As Short
    Private mintFaceCnt_U As Short
    Private mintFaceCnt_D As Short
    Private mintSyu As Short = 0                     'ダクト形状（給気ﾌｧﾝ　６：換気ﾌｧﾝ　１：丸ﾀﾞｸﾄ）
    Private mintWidth As Short = 0                   '空調機幅寸法
    Private mintLength As Short = 0                  '空調機長さ寸法
    Private msngGFPa As Short = 0                    'グリルフード圧力損失    Ver1.0.9.6  2010/4/5
    Private msngZeta As Single = 0.0                 'グリルフードのＺΣ      Ver1.0.9.6  2010/4/5
    ''' <summary>
    ''' The A, B and C box sizes are each kept as a D and W pair, with separate L values for B and C
    ''' only. All start at 0, so they read as zero until something assigns them.
    ''' </summary>
    Private mintSizeD_A As Short = 0                 'BOX寸法A      
    Private mintSizeW_A As Short = 0                 'BOX寸法A      
    Private mintSizeD_B As Short = 0                 'BOX寸法B      
    Private mintSizeW_B As Short = 0                 'BOX寸法B      
    Private mintSizeD_C As Short = 0                 'BOX寸法B      
    Private mintSizeW_C As Short = 0                 'BOX寸法B      
    Private mintLength_B As Short = 0                'L寸法        
    Private mintLength_C As Short = 0                'L寸法        
    Private mintGF_Flg As Short = 0                   '給気・気流分散形	0:フードなし	    1:標準タイプ
    Private mintBox_Flg As Short = 0                  '吹出ボックス   	0:ボックスなし	  　1:標準ボックスタイプ
    Private zukeiWorkOrg As Zukei = Nothing
    Private mintCloseMode As Short = 0           ' フォームのCLOSEモード (0:閉じない  1：非表示 2:閉じる）
    Private mintKobetu_Cancel As Short = 0

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field is Nothing until
    ''' it creates and wires the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' When disposing is True, Dispose was called explicitly rather than by the finalizer, so
        ' it is the only time managed components should be released. The IsNot Nothing test covers
        ' a form whose container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whatever the value of disposing, so the form's own controls and
        ' window handle are still released.
        MyBase.Dispose(disposing)
    End Sub
End Class
