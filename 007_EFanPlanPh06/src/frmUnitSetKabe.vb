' Declares the designer-side half of a Windows Forms dialog: its controls as public WithEvents
' fields, so handler methods elsewhere in the class can attach with Handles, plus public and
' private state fields set at declaration. The WithEvents control fields are Nothing until
' assigned, so the constructor calls InitializeComponent before anything else. Dispose frees the
' component container before the base form tears itself down.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUnitSetKabe
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Public WithEvents cboSyuSet As System.Windows.Forms.ComboBox
    Public WithEvents lblComent As System.Windows.Forms.Label
    Public WithEvents flexKabe As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents lbl6 As System.Windows.Forms.Label
    Public WithEvents lblDummy As System.Windows.Forms.Label
    Public WithEvents lstDuct_Hood As System.Windows.Forms.ListBox
    Public WithEvents lstKobetu As System.Windows.Forms.ListBox
    Public WithEvents lstFloor As System.Windows.Forms.ListBox
    Public WithEvents lstRoom0 As System.Windows.Forms.ListBox
    Public WithEvents lstRoom1 As System.Windows.Forms.ListBox
    Public WithEvents lstFloor0 As System.Windows.Forms.ListBox
    Public WithEvents lstFloor1 As System.Windows.Forms.ListBox
    Public WithEvents lstRoomID0 As System.Windows.Forms.ListBox
    Public WithEvents lstRoomID1 As System.Windows.Forms.ListBox
    Public WithEvents lstRoomIDNew As System.Windows.Forms.ListBox
    Public WithEvents lstRoomNew As System.Windows.Forms.ListBox
    Public WithEvents lstFloorNew As System.Windows.Forms.ListBox
    Public WithEvents lblStatic_2 As System.Windows.Forms.Label
    Public WithEvents cmdSW_1 As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cmdSW_0 As System.Windows.Forms.Button
    Public WithEvents cmdKaizyo As System.Windows.Forms.Button
    Public WithEvents cmdKensaku As System.Windows.Forms.Button
    Public WithEvents cboSW As System.Windows.Forms.ComboBox
    Public WithEvents flexKabeY As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents cmdBuzai As System.Windows.Forms.Button
    Public WithEvents panSyurui As System.Windows.Forms.Panel
    Public WithEvents optMode_1 As System.Windows.Forms.RadioButton
    Public WithEvents optMode_0 As System.Windows.Forms.RadioButton
    Public WithEvents lblStatic_3 As System.Windows.Forms.Label
    Public WithEvents lblStatic_31 As System.Windows.Forms.Label

    ''' <summary>
    ''' Public, so a caller can set this and the other public fields after constructing the form and
    ''' before showing it. In Visual Basic, field initializers such as this 0 run in the constructor
    ''' before InitializeComponent is called.
    ''' </summary>
    Public mintZyouhou As Short = 0     '画面起動情報（1:火気検索、2:圧力/就業条件検索）
    Public mintRevSw As Short = 0       'iniファイルSW_Checkflg（0:従来 1:新方式 ）
    Private mstrNowHinban As String = ""               'ダイアログコントロールより
    ''' <summary>
    ''' Starts at -1, as does mintNowBuzaiID, while mintNowSyuSet starts at 0, so code reading these
    ''' fields sees different starting values for them.
    ''' </summary>
    Private mintNowIndex As Short = -1               'ダイアログコントロールより
    Private mintNowBuzaiID As Short = -1               'ダイアログコントロールより
    Private mintNowSyuSet As Short = 0               'ダイアログコントロールより
    ''' <summary>
    ''' Has no initializer, so the Integer default of 0 applies; MintKobetu below likewise starts at
    ''' Short's default of 0.
    ''' </summary>
    Private mintFloorChg As Integer
    ''' <summary>
    ''' Fourteen public part-number fields, seven hood sizes (75 to 300) for outdoor and seven for
    ''' inner wall, each starting as an empty string until assigned.
    ''' </summary>
    Public strHinban_OutHood75 As String = ""          '屋外 ﾌｰﾄﾞ75 部材品番
    Public strHinban_OutHood100 As String = ""         '屋外 ﾌｰﾄﾞ100 部材品番
    Public strHinban_OutHood125 As String = ""         '屋外 ﾌｰﾄﾞ125 部材品番
    Public strHinban_OutHood150 As String = ""         '屋外 ﾌｰﾄﾞ150 部材品番
    Public strHinban_OutHood200 As String = ""         '屋外 ﾌｰﾄﾞ200 部材品番
    Public strHinban_OutHood250 As String = ""         '屋外 ﾌｰﾄﾞ250 部材品番
    Public strHinban_OutHood300 As String = ""         '屋外 ﾌｰﾄﾞ300 部材品番
    Public strHinban_InHood75 As String = ""           '内壁 ﾌｰﾄﾞ75 部材品番
    Public strHinban_InHood100 As String = ""          '内壁 ﾌｰﾄﾞ100 部材品番
    Public strHinban_InHood125 As String = ""          '内壁 ﾌｰﾄﾞ125 部材品番
    Public strHinban_InHood150 As String = ""          '内壁 ﾌｰﾄﾞ150 部材品番
    Public strHinban_InHood200 As String = ""          '内壁 ﾌｰﾄﾞ200 部材品番
    Public strHinban_InHood250 As String = ""          '内壁 ﾌｰﾄﾞ250 部材品番
    Public strHinban_InHood300 As String = ""          '内壁 ﾌｰﾄﾞ300 部材品番

    Private strKobetuList As String = ""               '個別設定用-フォーム公開プロパティが初期化されないため',で繋ぐ
    Private strRoomList0 As String = ""                '個別設定用-フォーム公開プロパティが初期化されないため',で繋ぐ
    Private strRoomList1 As String = ""                '個別設定用-フォーム公開プロパティが初期化されないため',で繋ぐ
    ''' <summary>
    ''' strRoomNameBak and intRoomIDBak hold a room name and ID pair, starting empty and 0.
    ''' </summary>
    Private strRoomNameBak As String = ""
    Private intRoomIDBak As Short = 0
    Private MintKobetu As Short             '0/1:個別非表示/表示
    Private MintStartFlg As Short = 0
    Public strDuct_Hood As String = ""                          '100 125 75 ダクトハウジング225（150）対応
    Private mintAreaNo As Short = 0
    Private mintApplyKbn As Short = 0
    Private mintPreRow As Short = 0
    Private mintModeKisyu As Short = 0
    Public mintRevSwY As Short = 0        'iniファイルSW_Checkflg（0:従来 1:新方式 ）

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws,
        ' so the form's own resources are still released.
        Try
            ' When disposing is False the managed container is left alone. components is also
            ' Nothing whenever the container was never assigned, and the check avoids a
            ' NullReferenceException then.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
