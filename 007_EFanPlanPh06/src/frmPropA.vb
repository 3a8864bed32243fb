Option Strict On
Option Explicit On

Imports EFCommonFanCtl04
Imports EFCommonFunc06
Imports EFMake06
Imports EFXC.EFXCadSL
Imports EFXC.EFXCcontrolSL
Imports EFXC.BasicDataSL
Imports EFMake06.Common
Imports EFANBasicDataSL01.EFANBasicDataSL
Imports ClsDef_ComPlan

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPropA
    Inherits System.Windows.Forms.Form
    ' 種類モード：品番の 2 つ目の区切りが H/A/G なら 0、F/E（フード）なら 1（frmPropA.2 のとおり）
    Public Enum E_SyuruiMode As Short
        DOWN_FLOR_MODE = 0
        HOOD_MODE = 1
        up_flor_MODE = 2
    End Enum
    ' 個別/全館：flexBuzai 25 列目が 2（全館）なら 1、ほかは 0（frmPropA.2 のとおり）
    Public Enum E_KOBETU As Short
        KOBETU_CHI = 0
        KOBETU_NAI = 1
    End Enum

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the designer's components are released, and only on an explicit Dispose call; when
        ' disposing is False, managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is always disposed, even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared with upper bound 1, so each array holds two entries, index 0 and 1, and each starts
    ''' as Nothing until assigned. An array cannot be WithEvents, so element events need AddHandler.
    ''' </summary>
    Public lblSetuzoku(1) As System.Windows.Forms.Label
    Private chkSetuzoku(1) As System.Windows.Forms.CheckBox

    '配管種別 
    Private mAiteID(1) As Short 'A                              '接続位置ID コネクタ位置（上排気、下排気、右排気、左排気）
    ''' <summary>
    ''' Same bound as mAiteID, so every index valid there is valid here.
    ''' </summary>
    Private mAiteSubNo(1) As Short

    ''' <summary>
    ''' No initializer, so this starts as Nothing rather than "", unlike mstrLVHinban. Code reading
    ''' it must handle Nothing, as with MstrKigou and mstrGrillOpt.
    ''' </summary>
    Private mstrHinban As String                        'A
    Private mintKikiFlg As Short                        'A
    Private MintKikiType As Short
    Private MintDsize As Short
    Private MstrKigou As String                         'A
    Private mintInfoWindowSw As Short = 0
    Private mstrGrillOpt As String
    '分離 
    Private mintBunri As Short

    Private mintSyuruiMode As Short = 0
    '取り出し 
    Private mintSetti As Short = 0
    '負圧試験あるよう 
    Public MintDsize_D As Short = 0
    ''' <summary>
    ''' This is Integer while the other flags are Short. Under Option Strict, copying it into a
    ''' Short needs an explicit conversion, which throws OverflowException outside -32768 to 32767.
    ''' </summary>
    Private mintFloorChg As Integer                      '床RID変更時 
    Private mintAreaNo As Short = 0
    Private mintApplyKbn As Short = 0
    Private MintKobetu As Short
    Private mintUpDown As Short = 0                   'A
    Private mstrLVHinban As String = ""               'A
    Private mintZetaHand As Short = 0                 'A

    ''' <summary>
    ''' Public, so other code can change it at any time; like MintDsize_D and MintDsize_H it starts
    ''' at 0.
    ''' </summary>
    Public MintDsize_W As Short = 0
    Public MintDsize_H As Short = 0
    Private mintKobetu_Cancel As Short = 0

    ''' <summary>
    ''' Field initializers run before InitializeComponent, so the zero and "" defaults are already
    ''' set when the controls are built.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' The connection labels as an array: frmHinSelect reads lblSetuzoku(1) of this form whenever a placed grille or hood is given a new part.
        lblSetuzoku(0) = lblSetuzoku_0
        lblSetuzoku(1) = lblSetuzoku_1
    End Sub

End Class
