<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Friend Partial Class frmSymbolLabel
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナーで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents txtFileName As System.Windows.Forms.TextBox
    Public WithEvents leadPicturePaste As AxTalsaZa.AxLEAD
    Public WithEvents picContainer_0 As System.Windows.Forms.Panel
    Public WithEvents lblLabel As System.Windows.Forms.Label
    Public WithEvents fraLabel As System.Windows.Forms.GroupBox
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCansel As System.Windows.Forms.Button
    Public WithEvents lblMess_3 As System.Windows.Forms.Label
    Public WithEvents lblMess_2 As System.Windows.Forms.Label
    Public WithEvents lblMess_1 As System.Windows.Forms.Label
    Public WithEvents lblMess_0 As System.Windows.Forms.Label
    Public WithEvents lblStatic8_0 As System.Windows.Forms.Label
    Friend WithEvents flexKikiList As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Friend WithEvents lblKikiType As System.Windows.Forms.Label
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblMes0 As System.Windows.Forms.Label
    Friend WithEvents lblMes1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents cmdKigou As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents cmdSort As System.Windows.Forms.Button
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents chkNotch As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents lblMove As System.Windows.Forms.Label
    Friend WithEvents lblCommenHD As System.Windows.Forms.Label
    Friend WithEvents chkHDColor As System.Windows.Forms.CheckBox
#End Region
    Private mintDai As Short
    Private mintPictStatus As Short
    Private mintKikiSet As Short
    Private mintNotchKigouSw As Short
    Private Legend_Notch_D_Bak As Short
    Private Legend_HoodCLR_D_Bak As Short
End Class
