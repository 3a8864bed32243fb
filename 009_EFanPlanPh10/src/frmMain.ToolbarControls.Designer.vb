Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public lblLead(4) As Label
    Public leadMain(4) As AxTalsaZa.AxLEAD 'main
    Public leadPicturePaste(3) As AxTalsaZa.AxLEAD 'pic paste
    Public cmdMoveZukeiAll(2) As System.Windows.Forms.Button '図形移動
    Public flexAreaCalcArea(6) As C1FlexGrid '部屋計算 2008/03追加
    Public optHanreiDisp(2) As RadioButton    '凡例 2008/03/13 追加
    Public intHanreiDispFlg(4) As Short '凡例の読み込み確認用　2008/03/25　追加

    Private mintFormStart As Short = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public WithEvents tlbMain As System.Windows.Forms.ToolStrip
    Public WithEvents AlignSource As System.Windows.Forms.ToolStripButton
    Public WithEvents AlignAll As System.Windows.Forms.ToolStripButton
    Public WithEvents _tlbMain_Button4 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents SelectNow As System.Windows.Forms.ToolStripButton
    Public WithEvents Zoom As System.Windows.Forms.ToolStripButton
    Public WithEvents _tlbMain_Button7 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents SelectNext As System.Windows.Forms.ToolStripButton
    Public WithEvents Copy As System.Windows.Forms.ToolStripButton
    Public WithEvents Paste As System.Windows.Forms.ToolStripButton
    Public WithEvents Delete As System.Windows.Forms.ToolStripButton
    Public WithEvents RotateL As System.Windows.Forms.ToolStripButton
    Public WithEvents RotateR As System.Windows.Forms.ToolStripButton
    Public WithEvents TextEdit As System.Windows.Forms.ToolStripButton
    Public WithEvents _tlbMain_Button15 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents SymbolFan As System.Windows.Forms.ToolStripButton
    Public WithEvents SymbolFan2 As System.Windows.Forms.ToolStripButton
    Public WithEvents SymbolFan4 As System.Windows.Forms.ToolStripButton
    Public WithEvents SymbolFan5 As System.Windows.Forms.ToolStripButton
    Public WithEvents SymbolFan6 As System.Windows.Forms.ToolStripButton
    Public WithEvents SymbolFan7 As System.Windows.Forms.ToolStripButton
    Public WithEvents SymbolFan8 As System.Windows.Forms.ToolStripButton
    Public WithEvents Ventilation0 As System.Windows.Forms.ToolStripButton
    Public WithEvents Ventilation1 As System.Windows.Forms.ToolStripButton
    Public WithEvents Ventilation2 As System.Windows.Forms.ToolStripButton
    Public WithEvents Box As System.Windows.Forms.ToolStripButton
    Public WithEvents Box2 As System.Windows.Forms.ToolStripButton
    Public WithEvents Box3 As System.Windows.Forms.ToolStripButton
    Public WithEvents Line As System.Windows.Forms.ToolStripButton
    Public WithEvents FatLine As System.Windows.Forms.ToolStripButton
    Public WithEvents Arrow As System.Windows.Forms.ToolStripButton
    Public WithEvents Bezier As System.Windows.Forms.ToolStripButton
    Public WithEvents EditText As System.Windows.Forms.ToolStripButton
    Public WithEvents tlsMenu As System.Windows.Forms.ToolStrip
    Public WithEvents tlsMenuBtn1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tlsMenuBtn2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents tlsMenuBtn3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuBtn8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsMenuSpr As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlsMenuProgBar As System.Windows.Forms.ToolStripProgressBar

End Class
