' Declares the form's control arrays, each holding two or three slots of panels, combo boxes, list
' boxes, radio buttons and labels, alongside the constructor and the disposal logic.
Option Strict Off
Option Explicit On

Partial Public Class diaKiki
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。

    Public pan_HoodOA(1) As Panel
    ''' <summary>
    ''' A bound of (1) gives two slots, indices 0 and 1, and each slot holds Nothing until a control
    ''' is assigned to it.
    ''' </summary>
    Public pan_HoodEA(1) As Panel
    Public pan_Qhi(1) As Panel
    Public cboFD_OA(1) As ComboBox
    Public cboZai_OA(1) As ComboBox
    Public cboShape_OA(1) As ComboBox
    Public cboUse_OA(1) As ComboBox
    Public cboGarari_OA(1) As ComboBox
    Public cboAmi_OA(1) As ComboBox
    Public cboVB_OA(1) As ComboBox
    Public cboIro_OA(1) As ComboBox
    Public cboFD_EA(1) As ComboBox
    Public cboZai_EA(1) As ComboBox
    Public cboShape_EA(1) As ComboBox
    Public cboUse_EA(1) As ComboBox
    Public cboGarari_EA(1) As ComboBox
    Public cboAmi_EA(1) As ComboBox
    Public cboVB_EA(1) As ComboBox
    Public cboIro_EA(1) As ComboBox
    Public cboQhiType(1) As ComboBox
    Public cboQhiHilo(1) As ComboBox
    Public cboQhiFD(1) As ComboBox
    Public cboQhiZai(1) As ComboBox
    Public cboQhiShape(1) As ComboBox
    Public cboQhiVB(1) As ComboBox
    Public cboQhiIro(1) As ComboBox
    Public lstQhiType(1) As ListBox
    ''' <summary>
    ''' A bound of (2) gives three slots, 0 to 2, and class-level Dim makes these arrays private,
    ''' unlike the Public ones.
    ''' </summary>
    Dim optHiLo(2) As RadioButton
    Dim optAirInType(2) As RadioButton
    Dim optAirInHiLo(1) As RadioButton
    Public optKW_D(1) As RadioButton
    Public optKW_V(1) As RadioButton
    Public lblMsgHood_OA(1) As Label
    Public lblMsgHood_EA(1) As Label
    Public lblMsgHoodQhi(1) As Label
    Dim mintRevSw As Short = 0

    ''' <summary>
    ''' The base Form is constructed before InitializeComponent runs, so the controls are set up on
    ''' an existing form.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit dispose and only when the container
            ' exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
