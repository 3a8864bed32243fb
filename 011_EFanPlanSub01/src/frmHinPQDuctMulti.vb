' Declares the form's state fields, builds its controls through InitializeComponent in the
' constructor, and frees the components container when the form is disposed. Public fields and
' control arrays can be read or set by other code; the private ones hold per-instance flags and
' values.
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHinPQDuctMulti
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Private mstrType As String
    Private mfrmParent As System.Windows.Forms.Form 'frmHinEFan

    Public mstrKikiType As String 'QFan ,JFC
    Public mintKikiType As Short
    Public mintKikiFlg_N As Integer '実行中に設定される機器形式フラグ
    Private mintSenSw As Short '全熱モード
    Public mstrHinban As String
    Public mstrFDHinban As String
    Public mintMode As Short
    '入口　出口
    Public mintLH(1) As Short


    Private mintApplySw As Short 'apply ボタンを押したらtrue 

    Private msngKokei As Single

    Public mstrDuctSyu_0 As String
    Public mstrDuctSyu_1 As String
    Public mstrDuctSyu_2 As String
    Private mintSyu_0 As Short
    Private mintSyu_1 As Short
    Private mintSyu_2 As Short
    ''' <summary>
    ''' The bound is the highest index, so this holds 14 text boxes (indices 0 to 13), cmdQhi holds
    ''' 3 buttons and cmdNoti 10. Each slot stays Nothing until a control is assigned to it.
    ''' </summary>
    Public txtInput(13) As System.Windows.Forms.TextBox
    Public cmdQhi(2) As System.Windows.Forms.Button
    Public cmdNoti(9) As System.Windows.Forms.Button

    Private mCalcSw As Short

    Private mintActivate As Short

    Public mintNoti_On As Short
    Public mintRevSw As Short

    Private mstrGHinban As String 'グリルセット時のみ

    '蛇行・エルボ・チャンバー・方形縮小[20161020_03]
    Public mintZetaHandB1 As Short = 0
    '蛇行・エルボ・チャンバー・方形縮小[20161020_03]
    Public mintZetaHandA1 As Short = 0
    Public mintZetaHandA2 As Short = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form is disposed even if disposing the components
        ' container throws.
        Try
            ' The container is disposed only on an explicit Dispose call, and only if it was
            ' created. A finalizer call skips it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
