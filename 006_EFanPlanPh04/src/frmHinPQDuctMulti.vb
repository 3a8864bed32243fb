' Defines the constructor, disposal and form-wide state fields of a designer-generated Windows
' Forms window; the constructor builds the controls through InitializeComponent before the form is
' used.
Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHinPQDuctMulti
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Contained components are released only on explicit disposal, not from the finalizer,
            ' and only when the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Private mstrType As String
    Private mfrmParent As System.Windows.Forms.Form
    Public mstrKikiType As String '機器の指定(PQ表選択)
    Public mintKikiType As Short '機器の指定(機器表選択)
    Public mintKikiFlg_N As Integer
    Private mintSenSw As Short '指定された線をフラグで記憶
    Public mstrHinban As String
    Public mstrFDHinban As String
    Public mintMode As Short
    Public mintLH(1) As Short ' ノッチ 0:L,1:H
    Private mintApplySw As Short

    Private msngKokei As Single
    Public mstrDuctSyu_0, mstrDuctSyu_1, mstrDuctSyu_2 As String
    Private mintSyu_0 As Short, mintSyu_1 As Short, mintSyu_2 As Short

    ''' <summary>
    ''' VB array bounds are inclusive, so these hold 14 text boxes and 3 and 10 buttons, indexed
    ''' from 0.
    ''' </summary>
    Public txtInput(13) As TextBox
    Public cmdQhi(2) As System.Windows.Forms.Button
    Public cmdNoti(9) As System.Windows.Forms.Button

    Private mCalcSw As Short '単体計算ボタンを押したときON
    Private mintActivate As Short
    Public mintNoti_On As Short
    Public mintRevSw As Short
    Private mstrGHinban As String

    Public mintZetaHandB1 As Short = 0
    Public mintZetaHandA1 As Short = 0
    Public mintZetaHandA2 As Short = 0
End Class
