<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class frmSymbolLabel
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナによって生成されたコード "

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
	Public WithEvents cmdUpDown_1 As System.Windows.Forms.Button
	Public WithEvents cmdUpDown_0 As System.Windows.Forms.Button
	Public WithEvents cmdCreate As System.Windows.Forms.Button
	Public WithEvents optKakaku_1 As System.Windows.Forms.RadioButton
	Public WithEvents optKakaku_0 As System.Windows.Forms.RadioButton
	Public WithEvents lblStatic8_1 As System.Windows.Forms.Label
	Public WithEvents fraMode As System.Windows.Forms.GroupBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCansel As System.Windows.Forms.Button
	Public WithEvents lblMess_3 As System.Windows.Forms.Label
	Public WithEvents lblMess_2 As System.Windows.Forms.Label
	Public WithEvents lblMess_1 As System.Windows.Forms.Label
	Public WithEvents lblMess_0 As System.Windows.Forms.Label
	Public WithEvents lblStatic8_0 As System.Windows.Forms.Label
	Friend WithEvents flexMojiMode As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexKikiList As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents lblDummy As System.Windows.Forms.Label
	Friend WithEvents lblKikiType As System.Windows.Forms.Label
	Friend WithEvents lblMsg As System.Windows.Forms.Label
	Friend WithEvents lblMes0 As System.Windows.Forms.Label
	Friend WithEvents lblMes1 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents cmdKigou As System.Windows.Forms.Button
	Friend WithEvents lblKokei As System.Windows.Forms.Label
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
	Friend WithEvents Panel5 As System.Windows.Forms.Panel
	Friend WithEvents cmdSort As System.Windows.Forms.Button
	Friend WithEvents chkNotch As System.Windows.Forms.CheckBox
	Friend WithEvents lblComment As System.Windows.Forms.Label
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
