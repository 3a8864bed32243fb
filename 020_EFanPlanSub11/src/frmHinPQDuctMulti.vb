' Holds the state of a multi-duct form: the calling form and type, equipment type, part numbers,
' left and right section status, calculation switches, and arrays of input text boxes and buttons.
' The constructor builds the controls, and Dispose releases the component container before the
' base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHinPQDuctMulti
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base form's Dispose run even if releasing the components throws.
        Try
            ' When disposing is False, managed components are left alone, and components may be
            ' Nothing if none were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ' 呼元
    Dim mstrType As String     ' 呼元
    Dim mfrmParent As System.Windows.Forms.Form  ' 呼元
    '入力
    Public mstrKikiType As String ' 機器種類
    Public mintKikiType As Short   ' 機器種類
    Public mintKikiFlg_N As Integer
    Private mintSenSw As Short 'ダクト開始区切

    Public mstrHinban As String ' 品番
    Public mstrFDHinban As String ' FDパッキン
    Public mintMode As Short     ' 新規
    '   mintLH(0):左断面入力の状態	1:選択済み,-1:非選択,-2:作成済
    '   mintLH(1):右断面入力の状態	1:選択済み,-1:非選択,-2:作成済
    Public mintLH(1) As Short
    '     0:断面形状無し  1:あり
    Private mintApplySw As Short       '計算実行スイッチ
    Private msngKokei As Single  'Ａ寸法+Ｂ寸法、Ａ寸法の合計

    Public mstrDuctSyu_0 As String
    Public mstrDuctSyu_1 As String
    Public mstrDuctSyu_2 As String

    Private mintSyu_0 As Short
    Private mintSyu_1 As Short
    Private mintSyu_2 As Short

    ' 入力引数
    Public txtInput(13) As TextBox '断面寸法のTextBoxスタックモジュール配列（ダクトサイズ他）
    ''' <summary>
    ''' VB arrays are declared by upper bound, so this holds three buttons, indices 0 to 2; cmdNoti
    ''' holds ten and txtInput fourteen.
    ''' </summary>
    Public cmdQhi(2) As Button ' 風量ボタン入
    Public cmdNoti(9) As Button ' 切れ込み Yes/Noボタン入

    ' 非表示
    Private mCalcSw As Short     ' 計算実行スイッチ
    Private mintActivate As Short    ' 初期表示スイッチ
    Public mintNoti_On As Short   ' 切り込チェック状態保持
    Public mintRevSw As Short

    Private mstrGHinban As String
    Public mintZetaHandB1 As Short = 0
    Public mintZetaHandA1 As Short = 0
    Public mintZetaHandA2 As Short = 0

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
